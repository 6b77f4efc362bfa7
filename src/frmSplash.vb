Option Strict Off
Option Explicit On
Friend Class frmSplash
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The timer starts with the form, so the splash stays up at least this long. CommonMod.close_splash
    ''' waits for the non-empty Tag set here before it closes the splash.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Timer1.Tick
        Timer1.Enabled = False
        Me.Tag = "shown"
    End Sub
End Class
