Imports System.Text
Imports Microsoft.Win32
Imports System.Security.Cryptography
Imports System.ServiceProcess

''' <summary>
''' Holds the result of the last CheckValidity call in the field valid, which OK_Button_Click reads
''' instead of the function's return value.
''' </summary>
Public Class dlgChPass
    Private valid As Validity

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' CreateSubKey opens the key or creates it if it is missing. The Using block disposes both
        ' the key and the service controller on every exit, including the early Exit Sub branches.
        Using key = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\CAESARCrypt"), svc As New ServiceController("CAESARCrypt")

            CheckValidity(txtNewPass.Text, txtCurPass.Text, txtConfirm.Text)

            ' The three failure branches exit early, so the dialog stays open for another try.
            ' Only success falls through and returns to frmCrypto.
            Select Case valid
                Case Validity.RequiredIsBlank
                    MsgBox("One or more required fields are blank.")
                    ClearAll()
                    txtCurPass.Focus()
                    Exit Sub
                Case Validity.AuthFailure
                    MsgBox("Current password incorrect. Aborting change.")
                    ClearAll()
                    txtCurPass.Focus()
                    Exit Sub
                Case Validity.ConfirmFailure
                    MsgBox("Confirmation does not match. Aborting change.")
                    ClearAll()
                    txtCurPass.Focus()
                    Exit Sub
                Case Validity.AllIsValid
                    ' The new password goes to both the registry value and the settings, because
                    ' CheckValidity requires the current password to match both on the next
                    ' change.
                    key.SetValue("Data2", Obfuscate(txtNewPass.Text), RegistryValueKind.Binary)
                    My.Settings.password = txtNewPass.Text
                    Try
                        ' Sends custom command 133 to the CAESARCrypt service after Data2 has been
                        ' written.
                        svc.ExecuteCommand(133)
                    Catch ex As InvalidOperationException
                        ' Thrown when the service is stopped or not installed: Data2 already holds the new password.
                    End Try
                    MsgBox("Password successfully changed." & vbCrLf & "NOTE: Any files you previously encrypted are now indecipherable unless you revert your password.")
                    ClearAll()
            End Select
        End Using

        frmCrypto.Show()
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        ClearAll()
        frmCrypto.Show()
        Me.Close()
    End Sub

    Private Sub dlgChPass_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On first use, seeds the default password "newuser" into the settings and into Data2, so
        ' that both sources agree.
        If (My.Settings.password = "" Or IsNothing(My.Settings.password)) Then
            My.Settings.password = "newuser" 'sets the initial password to "newuser"
            My.Computer.Registry.SetValue("HKEY_LOCAL_MACHINE\SOFTWARE\CAESARCrypt", "Data2", Obfuscate(My.Settings.password), RegistryValueKind.Binary)
            txtCurPass.Text = My.Settings.password 'writes this string to the password change form's current password field
            txtNewPass.Focus()
        Else
            ClearAll()
        End If

    End Sub

    Private Enum Validity
        RequiredIsBlank
        AuthFailure
        ConfirmFailure
        AllIsValid
    End Enum

    ''' <summary>
    ''' Checks run in order and the first failure wins. For example, a current password that matches
    ''' the settings, with new "a" and confirm "b", returns ConfirmFailure.
    ''' </summary>
    Private Function CheckValidity(ByVal newPwd As String, ByVal curPwd As String, ByVal confPwd As String) As dlgChPass.Validity
        Dim regKey = My.Computer.Registry.LocalMachine.CreateSubKey("SOFTWARE\CAESARCrypt")

        If IsNothing(newPwd) Or IsNothing(curPwd) Or IsNothing(confPwd) Or newPwd = "" Or curPwd = "" Or confPwd = "" Then
            valid = Validity.RequiredIsBlank
            Return valid
        ElseIf (curPwd <> My.Settings.password) Then
            valid = Validity.AuthFailure
            Return valid
        ElseIf (newPwd <> confPwd) Then
            valid = Validity.ConfirmFailure
            Return valid
        ElseIf newPwd = confPwd And curPwd = Deobfuscate(regKey.GetValue("Data2")) Then
            valid = Validity.AllIsValid
            Return valid
        Else
            valid = Validity.AuthFailure
            Return valid
        End If

    End Function

    Private Sub ClearAll()
        txtNewPass.Text = Nothing
        txtConfirm.Text = Nothing
        txtCurPass.Text = Nothing
    End Sub

    ''' <summary>
    ''' Encrypts the UTF-8 bytes with SimpleAes keyed by the svcKey setting. The result is stored as
    ''' a binary registry value.
    ''' </summary>
    Private Function Obfuscate(ByVal input As String)
        Dim skey As SimpleAes = New SimpleAes(My.Settings.svcKey)
        Return skey.EncryptData(System.Text.Encoding.UTF8.GetBytes(input))
    End Function

    Private Shared Function Deobfuscate(ByVal encrypted As Byte()) As String
        Dim skey As SimpleAes = New SimpleAes(My.Settings.svcKey)
        Return New String(System.Text.Encoding.UTF8.GetChars(skey.DecryptData(encrypted)))
    End Function

End Class
