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

        ''' <summary>
        ''' Closes any earlier file, then opens this one and starts playing it. False when the file
        ''' cannot be decoded or played.
        ''' </summary>
        Public Function Open(path As String) As Boolean
            Try
                Close()
                waudioFile = New Wave.MediaFoundationReader(path)
                woutputDevice.Init(waudioFile)
                woutputDevice.Play()
                Return True
            Catch
                Close()
                Return False
            End Try
        End Function

        ''' <summary>
        ''' Stops and releases the open file.
        ''' </summary>
        Public Sub Close()
            [Stop]()
            If waudioFile IsNot Nothing Then waudioFile.Dispose()
            waudioFile = Nothing
        End Sub

        ''' <summary>
        ''' The file stays open, so the position can still be read and set.
        ''' </summary>
        Public Sub [Stop]()
            woutputDevice.Stop()
        End Sub

        ''' <summary>
        ''' Pauses while playing and resumes while paused. A stopped player, also one that reached
        ''' the end, stays stopped.
        ''' </summary>
        Public Sub TogglePause()
            If IsPlaying() Then
                woutputDevice.Pause()
            ElseIf IsPaused() Then
                woutputDevice.Play()
            End If
        End Sub

        Public Function IsPlaying() As Boolean
            Return woutputDevice.PlaybackState = Wave.PlaybackState.Playing
        End Function

        Public Function IsPaused() As Boolean
            Return woutputDevice.PlaybackState = Wave.PlaybackState.Paused
        End Function

        ''' <summary>
        ''' Zero when no file is open.
        ''' </summary>
        Public Function GetPosition() As TimeSpan
            Return If(waudioFile Is Nothing, TimeSpan.Zero, waudioFile.CurrentTime)
        End Function

        Public Function GetLength() As TimeSpan
            Return If(waudioFile Is Nothing, TimeSpan.Zero, waudioFile.TotalTime)
        End Function

        Public Sub SetPosition(seconds As Double)
            If waudioFile IsNot Nothing Then waudioFile.CurrentTime = TimeSpan.FromSeconds(seconds)
        End Sub

    End Class

End Module
