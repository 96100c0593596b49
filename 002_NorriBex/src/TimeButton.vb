''' <summary>
''' A button that shows the current time as hours, minutes and AM/PM, refreshed by a timer that
''' starts in the constructor. Each paint also resets the font, the text, a fixed 95×60 size and the
''' position (10, 494). Disposing the button stops the timer and disposes it.
''' </summary>
Public Class TimeButton
    Inherits System.Windows.Forms.Button

    Friend WithEvents tClock As Timer

    Private Sub TimeButton_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

        Me.Font = My.Settings.buttonfont
        Me.Text = Format(Now, "hh:mm tt")
        Me.Width = 95
        Me.Height = 60
        Me.Left = 10
        Me.Top = 494

    End Sub

    Private Sub tClock_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tClock.Tick
        Me.Text = Format(Now, "hh:mm tt")
    End Sub

    Private Sub TimeButton_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        tClock.Stop()
        tClock.Dispose()
    End Sub

    Private Sub InitializeComponent()
        '
        'TimeButton
        '
        Me.SuspendLayout()
        Me.ResumeLayout(False)

    End Sub

    Public Sub New()
        tClock = New Timer
        ' At 100 ms there are ten ticks a second, so a new minute shows within a tenth of a
        ' second.
        tClock.Interval = 100
        tClock.Enabled = True
    End Sub

End Class
