' Preferences dialog that loads stored settings into its controls on Load and writes them back
' when Save is pressed. Most settings go through get_pref and save_pref under the PDACookbookPrefs
' section, while the sync mode is kept directly in a per-user registry key as one of four words.
' Load also records each setting's starting value in the saved_ fields, which Save passes to
' save_pref alongside the new value. Cancel closes without writing anything.
Option Strict Off
Option Explicit On
Imports Microsoft.Win32

Friend Class frmPreferences
	Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Starting values taken at the end of Load, in the same text form that cmdSave_Click passes
    ''' for the new value: check boxes via Format(Checked, "0") and equivalents with line breaks
    ''' turned into \n.
    ''' </summary>
    Dim saved_sd_drive As String
    Dim saved_scaling, saved_abbrev_ingr, saved_instr, saved_ingr, saved_1SL As String
    Dim saved_serves, saved_equivalents, saved_auto_ingr As String
    Dim saved_backup_DBs As String

    ''' <summary>
    ''' Closes the form without calling save_pref or touching the registry.
    ''' </summary>
    Private Sub cmdCancel_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
        Try
            Dim sync_mode As String
            Dim regKey As RegistryKey

            ' Each call receives the section, the key, the value captured at Load and the value
            ' now on screen.
            save_pref("PDACookbookPrefs", "ingr_auto_add", saved_auto_ingr, Format(chkIngrAdd.Checked, "0"))
            save_pref("PDACookbookPrefs", "abbrev_ingr", saved_abbrev_ingr, Format(chkSmart.Checked, "0"))
            save_pref("PDACookbookPrefs", "confirm_1SL", saved_1SL, Format(chkShoppingList.Checked, "0"))
            save_pref("PDACookbookPrefs", "backup_DBs", saved_backup_DBs, Format(chkBackup.Checked, "0"))
            save_pref("PDACookbookPrefs", "ingredients", saved_ingr, cboIngr.Text)
            save_pref("PDACookbookPrefs", "instructions", saved_instr, cboInstr.Text)
            save_pref("PDACookbookPrefs", "scaling", saved_scaling, cboScaling.Text)
            save_pref("PDACookbookPrefs", "serves", saved_serves, txtServes.Text)
            ' Each line break in the text (CR LF, or the LF alone that a typed Enter gives under Mono)
            ' is stored as the two characters \n, which keeps the value on one line.
            save_pref("PDACookbookPrefs", "equivalents", saved_equivalents, Replace(Replace(txtEquivalents.Text, CR, "\n"), vbLf, "\n"))
            save_pref("PDACookbookPrefs", "sd_drive", saved_sd_drive, cboDrive.Text)

            ' Maps the combo index to a stored word: 1 is pc_overwrites, 2 is device_overwrites, 3
            ' is disabled, and 0 or no selection (-1) is normal.
            sync_mode = "normal"
            If (cboSyncMode.SelectedIndex = 1) Then
                sync_mode = "pc_overwrites"
            End If
            If (cboSyncMode.SelectedIndex = 2) Then
                sync_mode = "device_overwrites"
            End If
            If (cboSyncMode.SelectedIndex = 3) Then
                sync_mode = "disabled"
            End If

            ' CreateSubKey opens the key or creates it if absent, so the write works on a first
            ' save.
            regKey = Registry.CurrentUser.CreateSubKey("Software\QuareNo\PDACookbook")
            regKey.SetValue("sync_mode", sync_mode)
            regKey.Close()

        Catch ex As Exception
            ShowError(ex, "cmdSave_Click")
        Finally
            ' Runs after success or after an error has been shown, so the dialog always closes
            ' once Save is pressed.
            Me.Close()
        End Try

    End Sub

    Private Sub frmPreferences_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load

        Try

            Dim regVal, sync_mode As String
            Dim regKey As RegistryKey

            regVal = ""

            'set the initial values of the newly set preferences
            regVal = get_pref("PDACookbookPrefs", "ingr_auto_add")
            ' Option Strict Off lets the stored string be converted to Boolean: "0" gives False
            ' and any other number gives True. A string that cannot be converted throws, and the
            ' Catch then skips every later setting.
            If regVal <> "" Then chkIngrAdd.Checked = regVal
            regVal = get_pref("PDACookbookPrefs", "abbrev_ingr")
            If regVal <> "" Then chkSmart.Checked = regVal
            regVal = get_pref("PDACookbookPrefs", "confirm_1SL")
            If regVal <> "" Then chkShoppingList.Checked = regVal
            regVal = get_pref("PDACookbookPrefs", "backup_DBs")
            If regVal <> "" Then chkBackup.Checked = regVal
            regVal = get_pref("PDACookbookPrefs", "ingredients")
            If regVal <> "" Then
                cboIngr.Text = regVal
            End If
            regVal = get_pref("PDACookbookPrefs", "instructions")
            If regVal <> "" Then
                cboInstr.Text = regVal
            End If
            regVal = get_pref("PDACookbookPrefs", "scaling")
            If regVal <> "" Then
                cboScaling.Text = regVal
            End If
            regVal = get_pref("PDACookbookPrefs", "serves")
            If regVal <> "" Then txtServes.Text = regVal
            regVal = get_pref("PDACookbookPrefs", "equivalents")
            ' Restores the \n pairs written by cmdSave_Click as line breaks.
            If regVal <> "" Then txtEquivalents.Text = Replace(regVal, "\n", CR)
            regVal = get_pref("PDACookbookPrefs", "sd_drive")
            If regVal <> "" Then cboDrive.Text = regVal

            'save the new preferences for cancel processing
            saved_auto_ingr = Format(chkIngrAdd.Checked, "0")
            saved_abbrev_ingr = Format(chkSmart.Checked, "0")
            saved_1SL = Format(chkShoppingList.Checked, "0")
            saved_backup_DBs = Format(chkBackup.Checked, "0")
            saved_ingr = cboIngr.Text
            saved_instr = cboInstr.Text
            saved_scaling = cboScaling.Text
            saved_serves = txtServes.Text
            saved_equivalents = Replace(txtEquivalents.Text, CR, "\n")
            saved_sd_drive = cboDrive.Text

            sync_mode = "normal"
            ' OpenSubKey returns Nothing when the key has never been written, leaving the mode at
            ' normal.
            regKey = Registry.CurrentUser.OpenSubKey("Software\QuareNo\PDACookbook")
            If Not (regKey Is Nothing) Then
                sync_mode = regKey.GetValue("sync_mode", "normal")
                regKey.Close()
            End If
            ' Reverses the mapping in cmdSave_Click; any unrecognised stored word selects index 0
            ' (normal).
            If (sync_mode = "device_overwrites") Then
                cboSyncMode.SelectedIndex = 2
            ElseIf (sync_mode = "pc_overwrites") Then
                cboSyncMode.SelectedIndex = 1
            ElseIf (sync_mode = "disabled") Then
                cboSyncMode.SelectedIndex = 3
            Else
                cboSyncMode.SelectedIndex = 0
            End If

            'only allow handheld users to have handheld preferences
            If (InstallType = "Win") Or (InstallType = "BB") Then
                grpHH.Enabled = False
                grpPalm.Enabled = False
                grpWM.Enabled = False
            End If
            If (InstallType = "WM") Then
                grpPalm.Enabled = False
            End If
            If (InstallType = "Palm") Then
                grpWM.Enabled = False
            End If

        Catch ex As Exception
            ShowError(ex, "frmPrefs_Load")
        End Try

    End Sub

End Class
