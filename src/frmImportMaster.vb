Option Strict Off
Option Explicit On
Friend Class frmImportMaster
    Inherits System.Windows.Forms.Form

    Private Sub cmdBrowse_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdBrowse.Click
        If OpenFileDialog1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then txtFile.Text = OpenFileDialog1.FileName
    End Sub

    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each non-empty line of the file is added to the list named by activeDB. save_master skips a
    ''' key that is already there, so importing the same file twice adds nothing. frmMasterCat
    ''' reloads its grid once this dialog closes.
    ''' </summary>
    Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
        Try
            If txtFile.Text = "" Then Exit Sub
            If Not My.Computer.FileSystem.FileExists(txtFile.Text) Then
                result = MsgBox("The file " & txtFile.Text & " was not found.", MsgBoxStyle.OkOnly, "Import Master List")
                Exit Sub
            End If
            Cursor.Current = Cursors.WaitCursor
            Dim line As String
            For Each line In System.IO.File.ReadAllLines(txtFile.Text)
                line = Trim(line)
                ' The status is not used when adding; save_master picks 8 or 0 from InstallType.
                If line <> "" Then save_master("add", 0, CreateKey(line), line, "", "")
            Next
            Cursor.Current = Cursors.Default
            Me.Close()
        Catch ex As Exception
            Cursor.Current = Cursors.Default
            ShowError(ex, "cmdOK_Click")
        End Try
    End Sub
End Class
