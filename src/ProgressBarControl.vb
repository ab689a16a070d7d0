''' <summary>
''' Draws a percentage bar by sizing BarPicture to a share of the control's width. When progress is
''' unknown it swaps to a MarqueePicture that AnimationTimer bounces from side to side. Resize keeps
''' unit_width at one percent of the width, and SetProgress multiplies it by the clamped value. On
''' Windows 6.1 or later both modes are mirrored to the taskbar through WindowsSevenShell using
''' _windowHandle, which the host must set. Failures there are swallowed, so the in-control display
''' still updates.
''' </summary>
Public NotInheritable Class ProgressBarControl
    ''' <summary>
    ''' Pixels per percent, width divided by 100; it stays 0 until a Resize event runs, and until
    ''' then the bar is 1 px wide.
    ''' </summary>
    Private unit_width As Double
    Private _value As Double = 0
    Private direction As Integer = 1
    Public _windowHandle As IntPtr = Nothing
    Private is_win7_or_later As Boolean = Environment.OSVersion.Version >= New Version(6, 1)

    Public Sub New()

        ' Chiamata obbligatoria per la finestra di progettazione
        InitializeComponent()

    End Sub

    Public Sub ShowMarquee(enabled As Boolean)
        If enabled Then
            BarPicture.Visible = False
            MarqueePicture.Visible = True
            ' The taskbar call has its own Try, so a shell error cannot stop the timer from
            ' starting.
            Try
                If is_win7_or_later Then WindowsSevenShell.ApplyAttribute(_windowHandle, WindowsSevenShell.ShellStyle.Indeterminate)
            Catch ex As Exception
            End Try

            AnimationTimer.Start()
        Else
            AnimationTimer.Stop()

            MarqueePicture.Visible = False
            BarPicture.Visible = True
            Try
                If is_win7_or_later Then WindowsSevenShell.ApplyAttribute(_windowHandle, WindowsSevenShell.ShellStyle.Normal)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Function GetProgress() As Double
        Return _value
    End Function

    Public Sub SetProgress(value As Double)
        Try
            If value < 0.0 Then
                value = 0.0
            End If

            If value > 100.0 Then
                value = 100.0
            End If

            ' Width is value times unit_width plus one, so 0% still shows 1 px. For example, a 150
            ' px control with value 33 gives CInt(49.5) = 50, since CInt rounds to even, so the
            ' bar is 51 px.
            BarPicture.Width = CInt(unit_width * value) + 1

            _value = value

            ' The taskbar gets value+1 out of 100, and the call is skipped while _windowHandle is
            ' still zero.
            If is_win7_or_later AndAlso Not (_windowHandle = IntPtr.Zero) Then
                WindowsSevenShell.ApplyProgress(_windowHandle, value + 1.0, 100.0)
            End If
        Catch
        End Try
    End Sub

    Public Function IsMarqueeVisible() As Boolean
        Return MarqueePicture.Visible
    End Function

    ''' <summary>
    ''' Only toggles visibility; unlike ShowMarquee, it leaves the timer and BarPicture as they are.
    ''' </summary>
    Public Sub SetMarqueeVisible(paused As Boolean)
        MarqueePicture.Visible = paused
    End Sub

    Public Function GetBarColor() As Color
        Return BarPicture.BackColor
    End Function

    Public Sub SetBarColor(color As Color)
        BarPicture.BackColor = color
    End Sub

    Private Sub ProgressBarControl_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        Try
            unit_width = (Me.Width / 100.0)
        Catch
        End Try
    End Sub

    Private Sub AnimationTimer_Tick(sender As Object, e As EventArgs) Handles AnimationTimer.Tick
        Try
            ' Direction flips when the marquee touches either edge, and the marquee moves 4 px per
            ' tick. Direction is kept between runs, so a restarted marquee carries on the way it
            ' was going.
            If MarqueePicture.Left + MarqueePicture.Width >= Me.Width Then
                direction = -1
            End If

            If MarqueePicture.Left <= 0 Then
                direction = 1
            End If

            MarqueePicture.Left += 4 * direction
        Catch
        End Try
    End Sub
End Class
