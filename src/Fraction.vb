''' <summary>
''' Reads two unsigned 32-bit integers from the first eight bytes of an array, numerator then
''' denominator, in the machine's byte order via BitConverter. It shows them as a quotient rounded
''' to two places or as text joined by a separator, so 1 and 3 give 0.33 and "1/3".
''' </summary>
Friend NotInheritable Class Fraction

    Private numerator As UInteger
    Private denominator As UInteger

    Public Sub New(bytes As Byte())
        Dim bt1 As Byte() = New Byte(3) {}
        Dim bt2 As Byte() = New Byte(3) {}

        Array.Copy(bytes, 0, bt1, 0, 4)
        Array.Copy(bytes, 4, bt2, 0, 4)

        numerator = BitConverter.ToUInt32(bt1, 0)
        denominator = BitConverter.ToUInt32(bt2, 0)
    End Sub

    Public Function Quotient() As Double
        Return Math.Round(Convert.ToDouble(numerator) / Convert.ToDouble(denominator), 2)
    End Function

    Public Overrides Function ToString() As String
        Return Format("/")
    End Function

    Public Function Format(sp As String) As String
        Return numerator.ToString() & sp & denominator.ToString()
    End Function

End Class
