''' <summary>
''' Reads an EXIF GPS coordinate: three rationals, degrees, minutes and seconds, in 24 bytes.
''' </summary>
Friend NotInheritable Class PropertyValueReader
    Private degrees As Fraction
    Private minutes As Fraction
    Private seconds As Fraction

    Public Sub New(bytes As Byte())
        degrees = New Fraction(bytes)
        minutes = New Fraction(bytes.Skip(8).ToArray())
        seconds = New Fraction(bytes.Skip(16).ToArray())
    End Sub

    ''' <summary>
    ''' The coordinate in decimal degrees, e.g. 51° 30' 36" gives 51.51.
    ''' </summary>
    Public Function eao() As Double
        Return degrees.Quotient() + minutes.Quotient() / 60 + seconds.Quotient() / 3600
    End Function
End Class
