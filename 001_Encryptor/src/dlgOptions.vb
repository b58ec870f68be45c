' Shows and edits settings kept as values under one registry key in HKEY_LOCAL_MACHINE, then
' restarts the "CAESARCrypt" Windows service. Load fills the controls from the stored values, and
' OK writes them back before stopping and restarting the service. Browse saves the chosen folder
' straight away, apart from OK, so it stays saved even if the dialog is then cancelled.
Imports Microsoft.Win32
Imports System.ServiceProcess
Imports System.Text

Public Class dlgOptions

    Private Const RegKey As String = "SOFTWARE\CAESARCrypt"

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim reg As RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(RegKey)
        Dim service As New ServiceController("CAESARCrypt")


        ' LogProcess is only ever written as 0 or 2; if neither button is checked, the stored
        ' value is left as it is.
        If rdbNoLog.Checked = True Then
            reg.SetValue("LogProcess", 0, RegistryValueKind.DWord)
        ElseIf rdbAlwaysLog.Checked = True Then
            reg.SetValue("LogProcess", 2, RegistryValueKind.DWord)
        End If

        ' The settings are written before the service is stopped and started, so the registry
        ' already holds the new values when it runs again.
        UpdateSettings()
        Dim wasRunning As Boolean = True
        Try
            service.Stop()
        Catch ex As InvalidOperationException
            ' Stop throws when the service is already stopped or not installed; it is then left as it
            ' is, with nothing to restart.
            wasRunning = False
        End Try
        If wasRunning Then
            ' Start would fail while the service is still stopping, so it waits for the Stopped
            ' state first.
            service.WaitForStatus(ServiceControllerStatus.Stopped)
            service.Start()
        End If
        reg.Close()
        service.Close()

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub dlgOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim reg As RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(RegKey)
        Dim logValue As Object = reg.GetValue("LogProcess")

        ' A stored value other than 0 or 2 leaves both log buttons unchecked.
        If logValue = 0 Then
            rdbNoLog.Checked = True
        ElseIf logValue = 2 Then
            rdbAlwaysLog.Checked = True
        End If

        ' CBool turns a missing value (Nothing) into False, and any nonzero DWORD into True.
        cbxAuto.Checked = CBool(reg.GetValue("AutoEncrypt"))
        cbxObfuscate.Checked = CBool(reg.GetValue("Obfuscate"))
        cbxFolder.Checked = CBool(reg.GetValue("RecurseDirectories"))
        cbxErrorLog.Checked = CBool(reg.GetValue("LogErrors"))
        btnBrowse.Enabled = CBool(reg.GetValue("AutoEncrypt"))
        ' The saved folder is only shown when auto-encrypt is on; otherwise, or when Dir is
        ' missing, the box reads "None".
        If cbxAuto.Checked Then
            txtAuto.Text = CStr(reg.GetValue("Dir", "None"))
        Else : txtAuto.Text = "None"
        End If
        reg.Close()
    End Sub


    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If fbdAuto.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtAuto.Text = fbdAuto.SelectedPath
            Dim reg As RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(RegKey)
            reg.SetValue("Dir", fbdAuto.SelectedPath, RegistryValueKind.String)
            reg.Close()

        End If
    End Sub

    Private Sub cbxAuto_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbxAuto.CheckedChanged
        If cbxAuto.Checked = False Then
            Me.btnBrowse.Enabled = False
        ElseIf cbxAuto.Checked = True Then
            Me.btnBrowse.Enabled = True
        End If
    End Sub

    Private Function Obfuscate(ByVal input As String) As Object
        Dim encryptor As New SimpleAes(My.Settings.svcKey)
        Return encryptor.EncryptData(Encoding.UTF8.GetBytes(input))
    End Function

    Private Sub UpdateSettings()
        Dim reg As RegistryKey = My.Computer.Registry.LocalMachine.CreateSubKey(RegKey)
        ' CInt(True) is -1 in Visual Basic, so a checked box is stored as the DWORD -1 and an
        ' unchecked one as 0; Load's CBool reads -1 back as True.
        reg.SetValue("AutoEncrypt", CInt(Me.cbxAuto.Checked), RegistryValueKind.DWord)
        reg.SetValue("RecurseDirectories", CInt(Me.cbxFolder.Checked), RegistryValueKind.DWord)
        reg.SetValue("LogErrors", CInt(Me.cbxErrorLog.Checked), RegistryValueKind.DWord)
        reg.SetValue("Obfuscate", CInt(Me.cbxObfuscate.Checked), RegistryValueKind.DWord)
        reg.Close()
    End Sub
End Class
