''' <summary>
''' Evaluation reminder window: on load it shows the trial expiry text, and its buttons either close
''' it, open the purchase web page, or hand off to the registration dialog before closing.
''' </summary>
Friend Class frmNag
    Inherits System.Windows.Forms.Form


    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdEnterCode_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdEnterCode.Click
        ' Hidden first so only the modal registration dialog is visible; this window closes once
        ' that dialog returns.
        Me.Hide()
        frmRegister.ShowDialog()
        Me.Close()
    End Sub

    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        OpenWebSite(Me.Handle.ToInt32, "http://www.quareno.com/pdacookbook/")
    End Sub

    Private Sub frmNag_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Me.lblTrialInfo.Text = "This evaluation version is fully functional with a 14 day trial period. This trial expires on " & fExpDate & ". To purchase, visit www.quareno.com."
        Me.Text = "PDACookbook Plus - Evaluation Version..."

    End Sub
End Class
