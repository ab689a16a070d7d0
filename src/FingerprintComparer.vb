''' <summary>
''' Compares two decoded Chromaprint fingerprints, one 32-bit value per frame (about 0.12 s).
''' </summary>
Friend Module FingerprintComparer

    ''' <summary>
    ''' How far, in frames, one fingerprint may be shifted against the other, so a few seconds of
    ''' extra silence at the start still match.
    ''' </summary>
    Private Const MaxOffset As Integer = 20

    ''' <summary>
    ''' Returns the similarity in percent: the share of equal bits over the frames both cover, at the
    ''' best shift. Shifts that leave less than half the shorter fingerprint overlapping are skipped,
    ''' so empty fingerprints give 0.
    ''' </summary>
    Public Function CompareFingerprints(a As Integer(), b As Integer(), aLength As Integer, bLength As Integer) As Double
        Dim best As Double = 0
        Dim minOverlap As Integer = Math.Max(1, Math.Min(aLength, bLength) \ 2)
        For offset As Integer = -MaxOffset To MaxOffset
            Dim first As Integer = Math.Max(0, -offset)
            Dim last As Integer = Math.Min(aLength, bLength - offset) - 1
            If last - first + 1 < minOverlap Then Continue For
            Dim errors As Long = 0
            For i As Integer = first To last
                ' Counts the differing bits of the two frames.
                Dim bits As Long = (a(i) Xor b(i + offset)) And &HFFFFFFFFL
                bits -= (bits >> 1) And &H55555555L
                bits = (bits And &H33333333L) + ((bits >> 2) And &H33333333L)
                errors += (((bits + (bits >> 4)) And &HF0F0F0FL) * &H1010101L >> 24) And &HFFL
            Next
            best = Math.Max(best, 100 * (1 - errors / (32.0 * (last - first + 1))))
        Next
        Return best
    End Function

End Module
