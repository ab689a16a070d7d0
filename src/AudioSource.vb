''' <summary>
''' Base of AudioDecoder. Disposing hands on to the decoder's own Dispose, which AudioDecoder
''' declares and its subclasses override.
''' </summary>
Public MustInherit Class AudioSource
    Implements IDisposable

    Private Sub DisposeSource() Implements IDisposable.Dispose
        DirectCast(Me, AudioDecoder).Dispose()
    End Sub
End Class
