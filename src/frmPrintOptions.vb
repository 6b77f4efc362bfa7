' Lets the user choose recipe print settings, saves them to the INI file under section "Main", and
' then shows the print preview. On load, the form restores the same keys from the INI file,
' falling back to defaults when a key is absent. It also labels the selected-recipes option with
' the number of selected grid rows. Printing writes every setting before the preview dialog opens.
Option Strict Off
Option Explicit On

Friend Class frmPrintOptions
    Inherits System.Windows.Forms.Form


    Private Sub cmdPrint_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPrint.Click

        Try

            'get print range from form
            If optPrintAll.Checked = True Then 'print entire list
                ' Exactly one range value is stored: "all", "selected", or "menu" when neither of
                ' the first two options is checked.
                result = WriteINI("Main", "PrintRange", "all", INIfile)
            ElseIf optPrintSelected.Checked = True Then
                result = WriteINI("Main", "PrintRange", "selected", INIfile)
            Else
                result = WriteINI("Main", "PrintRange", "menu", INIfile)
            End If

            'page break ?
            result = WriteINI("Main", "PrintNewPage", Format(chkNewPage.CheckState), INIfile)
            'print images ?
            result = WriteINI("Main", "PrintPicture", Format(chkPicture.CheckState), INIfile)
            'print details option
            If optPrintDetails.Checked = True Then
                result = WriteINI("Main", "PrintType", "details", INIfile)
            Else
                result = WriteINI("Main", "PrintType", "index", INIfile)
            End If

            result = WriteINI("Main", "print_fontsize", txtFontSize.Text, INIfile)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            PrintPreview.ShowDialog()
            PrintPreview.Dispose()
        Catch ex As Exception
            ShowError(ex, "cmdPrint_Click")
        Finally
            ' Runs after the preview closes and also after an error is reported, so the form never
            ' stays open after Print.
            Me.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Closes the form without writing any setting, so the INI values stay unchanged.
    ''' </summary>
    Private Sub Command1_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles Command1.Click
        Me.Close()
    End Sub

    Private Sub frmPrintOptions_FormClosed(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Runs on every close, including Command1, where the preview was never shown.
        PrintPreview.Dispose()
    End Sub

    Private Sub frmPrintOptions_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try
            varDoc = "recipes"

            ' Val turns the stored text into a number for CheckState, so new page defaults to off
            ' and picture to on.
            chkNewPage.CheckState = Val(ReadINI("Main", "PrintNewPage", "0", INIfile))
            chkPicture.CheckState = Val(ReadINI("Main", "PrintPicture", "1", INIfile))

            optPrintSelected.Text = "Print " & Format(MainForm.gridRecipes.Rows.Selected.Count) & " Selected Recipe(s)"

            ' Only "selected" or "menu" changes the range option; any other stored value leaves
            ' the options as the form set them.
            If ReadINI("Main", "PrintRange", "all", INIfile) = "selected" Then
                optPrintSelected.Checked = True
            End If
            If ReadINI("Main", "PrintRange", "all", INIfile) = "menu" Then
                optPrintMenu.Checked = True
            End If
            ' Only "index" changes the print type; any other value leaves it as it was.
            If ReadINI("Main", "PrintType", "details", INIfile) = "index" Then
                optPrintIndex.Checked = True
            End If
            txtFontSize.Text = ReadINI("Main", "print_fontsize", "10", INIfile)

        Catch ex As Exception
            ShowError(ex, "frmPrintOptions_Load")
        End Try

    End Sub
End Class
