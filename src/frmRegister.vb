''' <summary>
''' Collects an identifier and a registration code and checks them with CommonMod.check_reg_code,
''' reading the outcome from the shared CommonMod.registered flag. On load, the identifier's label
''' is chosen from CommonMod.InstallType. On OK, a match saves the code and switches the main form
''' out of evaluation mode. A failed match is retried with Module1.codeKey lowered by 5 and then by
''' 10 to detect older-version codes, and the key is restored afterwards.
''' </summary>
Friend Class frmRegister
	Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Identifier label chosen on load by install type, and reused in the mismatch message.
    ''' </summary>
    Private pName As String

    Private Sub cmdCodeOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCodeOK.Click
        Try
            Dim REG_NAME As String
            Dim REG_CODE As String

            REG_NAME = txtID.Text
            REG_CODE = txtCode.Text
            ' No result is returned; the branches below read CommonMod.registered, which this call
            ' is expected to set.
            CommonMod.check_reg_code(REG_NAME, REG_CODE)
            If CommonMod.registered = True Then
                CommonMod.save_reg_code(REG_NAME, REG_CODE, "PDACookbookReg")

                ' Hiding these menus and removing the evaluation suffix from the title unlocks the
                ' full version for this session.
                MainForm.mnuRegister.Visible = False
                MainForm.mnuPurchase.Visible = False

                MainForm.Text = Replace(MainForm.Text, " (Evaluation Version)", " ")

                CommonMod.result = MsgBox("Thank you for registering!", MsgBoxStyle.OkOnly, "Registration Complete")

            Else

                ' The original key is saved so that each retry is computed from it: the second
                ' retry uses the original minus 10, not minus 15.
                CommonMod.codeKey_orig = Module1.codeKey
                Module1.codeKey = CommonMod.codeKey_orig - 5

                'Check for version 3 key
                CommonMod.check_reg_code(REG_NAME, REG_CODE)

                If CommonMod.registered = True Then

                    CommonMod.result = MsgBox("This code is for an older version." & CommonMod.CR & CommonMod.CR & "Please upgrade at vendor.example.", MsgBoxStyle.OkOnly, "Registration Code Error")

                Else

                    Module1.codeKey = CommonMod.codeKey_orig - 10

                    'Check for version 2 key
                    CommonMod.check_reg_code(REG_NAME, REG_CODE)

                    If CommonMod.registered = True Then

                        CommonMod.result = MsgBox("This code is for an older version." & CommonMod.CR & CommonMod.CR & "Please upgrade at vendor.example.", MsgBoxStyle.OkOnly, "Registration Code Error")

                    Else

                        CommonMod.result = MsgBox("The " & pName & " and Registration Code did not match." & CommonMod.CR & CommonMod.CR & "Please try entering the information again." & CommonMod.CR & CommonMod.CR & "If you continue to have problems, please visit www.vendor.example for support.", MsgBoxStyle.OkOnly, "Registration Code Error")
                    End If

                End If

                ' An expired evaluation ends the whole application when the code is rejected or
                ' only matches an older version.
                If CommonMod.expired = 1 Then
                    End
                End If

                ' Restoring the key and clearing registered keeps an older-version match from
                ' leaving the program registered, and makes later checks use the current key.
                Module1.codeKey = CommonMod.codeKey_orig
                CommonMod.registered = False
            End If
        Catch ex As Exception
            CommonMod.ShowError(ex, "cmdCodeOK_Click")
        Finally
            ' Runs on success, failure and exception alike, so every OK click closes the dialog.
            Me.Close()
        End Try
    End Sub

    Private Sub frmRegister_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        Dim installtype As String

        Me.Text = "Register " & My.Application.Info.Title

        installtype = CommonMod.InstallType
        ' Any unrecognized or empty install type falls through to the generic "Name" label.
        If installtype = "WM" Then
            'Windows Mobile devices
            pName = "Device Owner Name"
        ElseIf installtype = "Palm" Then
            'Palm
            pName = "Palm Hotsync ID"
        ElseIf installtype = "BB" Then
            'Blackberry
            pName = "Device PIN"
        Else
            pName = "Name"
        End If

        Me.lblName.Text = pName & ":"
        Me.lblText.Text = "After purchasing, you were provided with a registration code (5 digits), which matches the " & pName & " under which the order was placed. Please enter the " & pName & " and Registration Code below to enable the full version:"

    End Sub
End Class
