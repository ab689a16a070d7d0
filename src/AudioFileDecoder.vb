Imports AcoustID.Chromaprint
Imports NAudio.Wave

''' <summary>
''' Decodes audio data from a file stream to be used by ChromaPrint.
''' </summary>
Public NotInheritable Class AudioFileDecoder
    Inherits AudioDecoder

    ''' <summary>
    ''' Initializes an instance of AudioFileDecoder to decode the samples from a file stream.
    ''' </summary>
    ''' <param name="p_filePath">The path of the file to decode.</param>
    Public Sub New(p_filePath As String)
        filePath = p_filePath
        OpenReader()
    End Sub

    ''' <summary>
    ''' Nothing before opening, after Dispose, and when the file is not 16-bit; Decode then returns
    ''' False.
    ''' </summary>
    Private reader As MediaFoundationReader

    ''' <param name="p_audioConsumer">An implementation that consumes raw audio data (vs int16 array).</param>
    ''' <param name="p_requestedLength">The maximum length of audio data to be decoded, in seconds. Pass '0' to decode all of the data.</param>
    Public Overrides Function Decode(p_audioConsumer As IAudioConsumer, p_requestedLength As Integer) As Boolean
        Try
            If reader Is Nothing Then Return False

            ' Zero means no limit; any other value caps the decode at that many seconds.
            Dim readAllData As Boolean = (p_requestedLength = 0)

            Dim remainingLength As Double
            Dim readLength As Integer
            ' The byte buffer holds exactly as many bytes as sampleBuffer holds 16-bit samples, so
            ' BlockCopy cannot overrun it.
            Dim byteBuffer(2 * MaxSampleRate - 1) As Byte
            Dim sampleBuffer(MaxSampleRate - 1) As Int16
            If Not readAllData Then
                ' remainingLength counts 16-bit samples, since each pass subtracts n / 2.
                remainingLength = p_requestedLength * DecodeState.GetRight() * SampleRate
                readLength = 2 * Math.Min(remainingLength, MaxSampleRate)
            Else
                readLength = 2 * MaxSampleRate
            End If
            Dim n As Integer

            While InlineAssignHelper(n, reader.Read(byteBuffer, 0, readLength)) > 0
                ' Reads the bytes as Int16 samples, which holds only because OpenReader rejects
                ' any depth other than 16 bits per sample.
                Buffer.BlockCopy(byteBuffer, 0, sampleBuffer, 0, n)
                p_audioConsumer.Consume(sampleBuffer, n / 2)
                If Not readAllData Then
                    remainingLength -= CInt(n / 2)
                    If remainingLength <= 0 Then
                        Exit While
                    Else
                        ' The last read shrinks to what is left, so no more than the requested
                        ' length is passed on.
                        readLength = 2 * Math.Min(remainingLength, MaxSampleRate)
                    End If
                End If
            End While

            Return True
        Catch
            'ignore exceptions - file might have been corrupted, temporarily locked, etc...
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Nothing is caught here, so a file that cannot be opened makes New throw. Rate, channels and
    ''' decode state are set before the bit-depth check, even for a file that is then closed.
    ''' </summary>
    Private Sub OpenReader()
        reader = New MediaFoundationReader(filePath)
        Dim waveInfo As WaveFormat = reader.WaveFormat
        SetSampleRate(waveInfo.SampleRate)
        SetChannels(waveInfo.Channels)
        SetDecodeState(New Insets(waveInfo.SampleRate, waveInfo.BitsPerSample, waveInfo.Channels, CInt(reader.TotalTime.TotalSeconds)))
        If waveInfo.BitsPerSample <> 16 Then
            CloseReader(True)
        End If
    End Sub

    Private filePath As String

    Private isDisposed As Boolean = False

    ''' <summary>
    ''' Closes the file stream to and disposes of all resources used by an instance of AudioFileDecoder.
    ''' </summary>
    Public Overrides Sub Dispose()
        CloseReader(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Disposes of all resources used by an instance of AudioFileDecoder.
    ''' </summary>
    Public Sub CloseReader(disposing As Boolean)
        If Not isDisposed AndAlso reader IsNot Nothing Then
            reader.Close()
            reader.Dispose()
            reader = Nothing
        End If
        ' Once True, later calls do nothing, so Dispose and the finalizer can both call this.
        isDisposed = disposing
    End Sub

    Protected Overrides Sub Finalize()
        Try
            CloseReader(True)
        Finally
            MyBase.Finalize()
        End Try
    End Sub

    ''' <summary>
    ''' Assigns and returns the value so the While condition can both store and test the read count.
    ''' </summary>
    Private Shared Function InlineAssignHelper(Of T)(ByRef field As T, newValue As T) As T
        field = newValue
        Return newValue
    End Function
End Class
