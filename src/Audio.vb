Imports NAudio

Friend Module Audio

    Public NotInheritable Class AudioPlayer

        Private woutputDevice As Wave.WaveOutEvent
        Private waudioFile As Wave.MediaFoundationReader
        Private wplaying As Boolean = False
        Private wloadedFile As String = String.Empty

        ''' <summary>
        ''' If the output device cannot be created, a message is shown and woutputDevice stays
        ''' Nothing.
        ''' </summary>
        Public Sub New()
            Try
                woutputDevice = New Wave.WaveOutEvent()
            Catch e As Exception
                MsgBox("Problem loading audio player: " & e.Message)
            End Try
        End Sub

    End Class

End Module
