' Builds an About dialog whose text box holds a support report: the application name and version,
' the registration state, a platform line based on the install type, the OS name, the data and
' program paths, and values read from machine-wide and per-user registry keys. Load fills the box
' by appending lines, so the report follows the order of the code. The copy button puts that same
' text on the clipboard, and OK closes the form. Each handler catches its own exceptions and
' passes them to ShowError with the handler's name.
Imports Microsoft.Win32
Friend Class frmAbout
    Inherits System.Windows.Forms.Form


	Private Sub cmdOK_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdOK.Click
		Try
			Me.Close()
		Catch ex As Exception
			ShowError(ex, "cmdOK_Click")
		End Try
	End Sub

    ''' <summary>
    ''' Reads registered, InstallType, regName, regCode, dataPath and AppPath, which are declared
    ''' elsewhere. If an exception occurs, the report keeps the lines added so far, and the
    ''' exception goes to ShowError.
    ''' </summary>
    Private Sub frmAbout_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Dim regMachine As RegistryKey
        Dim regUser As RegistryKey

        Try

            Me.Text = "About PDACookbook Plus"
            lblTitle.Text = "PDACookbook Plus"
            lblCopyright.Text = "Copyright " & Chr(169) & " 2001-2010, QuareNo, LLC."

            txtInfo.Text = "Application: PDACookbook Plus" & vbCrLf
            txtInfo.Text = txtInfo.Text & "Version: 6.5.0" & vbCrLf

            ' The label for regName depends on the install type. For example, "WM" gives "Device
            ' Owner Name: " followed by regName, while any unlisted type falls back to "Name: ".
            If registered Then
                Select Case InstallType
                    Case "WM" : txtInfo.Text = txtInfo.Text & "Device Owner Name: " & regName & vbCrLf
                    Case "Palm" : txtInfo.Text = txtInfo.Text & "Palm Hotsync ID: " & regName & vbCrLf
                    Case "BB" : txtInfo.Text = txtInfo.Text & "Device PIN: " & regName & vbCrLf
                    Case Else : txtInfo.Text = txtInfo.Text & "Name: " & regName & vbCrLf
                End Select
                txtInfo.Text = txtInfo.Text & "Registration Code: " & regCode & vbCrLf
            Else
                txtInfo.Text = txtInfo.Text & "** UNREGISTERED VERSION **" & vbCrLf
            End If

            ' Any install type other than these four codes, including an empty one, gives
            ' "Platform: Unknown".
            If InstallType = "Palm" Then
                txtInfo.Text = txtInfo.Text & "Platform: Windows PC and Palm OS" & vbCrLf
            ElseIf InstallType = "WM" Then
                txtInfo.Text = txtInfo.Text & "Platform: Windows PC and Windows Mobile" & vbCrLf
            ElseIf InstallType = "BB" Then
                txtInfo.Text = txtInfo.Text & "Platform: Windows PC and Blackberry" & vbCrLf
            ElseIf InstallType = "Win" Then
                txtInfo.Text = txtInfo.Text & "Platform: Windows PC Only" & vbCrLf
            Else
                txtInfo.Text = txtInfo.Text & "Platform: Unknown" & vbCrLf
            End If

            txtInfo.Text = txtInfo.Text & "OS: " & My.Computer.Info.OSFullName & vbCrLf & vbCrLf

            txtInfo.Text = txtInfo.Text & "Data Path: " & dataPath & vbCrLf
            txtInfo.Text = txtInfo.Text & "Program Path: " & AppPath & vbCrLf & vbCrLf

            ' OpenSubKey returns Nothing when the key is absent, so this block is skipped instead
            ' of failing. The second argument to GetValue gives an empty string for a missing
            ' value, and the key is closed once it has been read.
            regMachine = Registry.LocalMachine.OpenSubKey("Software\QuareNo\PDACookbook")
            If Not regMachine Is Nothing Then
                txtInfo.Text = txtInfo.Text & "HKLM\app_path: " & CStr(regMachine.GetValue("app_path", "")) & vbCrLf
                txtInfo.Text = txtInfo.Text & "HKLM\install_date: " & CStr(regMachine.GetValue("install_date", "")) & vbCrLf
                txtInfo.Text = txtInfo.Text & "HKLM\install_type: " & CStr(regMachine.GetValue("install_type", "")) & vbCrLf
                regMachine.Close()
            End If

            ' The per-user key is read the same way but has no app_path line.
            regUser = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook")
            If Not regUser Is Nothing Then
                txtInfo.Text = txtInfo.Text & "HKCU\install_date: " & CStr(regUser.GetValue("install_date", "")) & vbCrLf
                txtInfo.Text = txtInfo.Text & "HKCU\install_type: " & CStr(regUser.GetValue("install_type", "")) & vbCrLf
                regUser.Close()
            End If

            ' This applies only to the "Palm" install type. It reuses regUser, which was already
            ' closed above, to read the data source file path from the per-user ODBC entry.
            If InstallType = "Palm" Then
                regUser = Registry.CurrentUser.OpenSubKey("Software\ODBC\ODBC.INI\PDACookbookPlus")
                If Not regUser Is Nothing Then
                    txtInfo.Text = txtInfo.Text & "ODBC DSN File: " & regUser.GetValue("DBQ").ToString & vbCrLf
                    regUser.Close()
                End If
            End If

            ' Puts the caret at the start with nothing selected after all the Text assignments.
            txtInfo.SelectionStart = 0
            txtInfo.SelectionLength = 0

        Catch ex As Exception
            ShowError(ex, "frmAbout_Load")
        End Try

    End Sub

	''' <summary>
	''' Copies the support text to the clipboard; the About box stays open.
	''' </summary>
	Private Sub btnCopyInfo_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnCopyInfo.Click
		Try
			' Clearing first leaves only the report text on the clipboard.
			My.Computer.Clipboard.Clear()
			My.Computer.Clipboard.SetText(txtInfo.Text)
		Catch ex As Exception
			' Reached if clearing or setting the clipboard fails; it tries once more with a note
			' in front of the text, and reports a second failure instead of the copy.
			Try
				My.Computer.Clipboard.SetText("Unable to copy error information." & vbCrLf & vbCrLf & txtInfo.Text)
			Catch ex2 As Exception
				ShowError(ex2, "btnCopyInfo_Click")
				Exit Sub
			End Try
		End Try
		' Runs when the first copy worked or the fallback in Catch did.
		MsgBox("Program information has been copied to the clipboard." & vbCrLf & vbCrLf & "To send this information to support, do a Paste into a new email.", MsgBoxStyle.OkOnly, "Information Copied to Clipboard")
	End Sub
End Class
