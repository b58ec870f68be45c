Imports System.Text
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports Xunit
Imports Encryptor

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

'Drives the dialogs as frmCrypto opens them, in the registry folder that MONO_REGISTRY_PATH names.
Public Class EncryptorTests
    Implements IDisposable

    ''' <summary>
    ''' Each test collects here the text of every message box that ChangePassword closes, in the
    ''' order they appeared, so asserts can take the single message, the last one or the whole list.
    ''' </summary>
    Private ReadOnly messages As New List(Of String)
    ''' <summary>
    ''' This is the My.Forms default instance, the one the tests click through and whose Visible
    ''' state they check before and after dlgChPass closes.
    ''' </summary>
    Private ReadOnly main As frmCrypto = Global.Encryptor.My.MyProject.Forms.frmCrypto

    Public Sub New()
        ' Each test starts with a running service and no LastCommand, so a test can assert that
        ' LastCommand stays absent; passing False lets the delete succeed when there is nothing to
        ' delete.
        service.SetValue("Status", "Running")
        service.DeleteValue("LastCommand", False)
        ' The buttons are clicked on this form, and the Visible asserts only make sense once it
        ' has been shown.
        main.Show()
    End Sub

    'Opened afresh at each use: Mono's registry shows a key's values as they were when it was opened.
    Private Shared Function settings() As RegistryKey
        ' CreateSubKey opens the key, or creates it first, so a fresh registry folder works too.
        Return Registry.LocalMachine.CreateSubKey("SOFTWARE\CAESARCrypt")
    End Function

    Private Shared Function service() As RegistryKey
        Return Registry.LocalMachine.CreateSubKey("SYSTEM\CurrentControlSet\Services\CAESARCrypt")
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' ToList takes a copy, because closing a form changes OpenForms while the loop runs.
        For Each form As Form In Application.OpenForms.Cast(Of Form).ToList()
            form.Close()
        Next
    End Sub

    <Fact>
    Public Sub OptionsShowsTheRegistryValuesAndOkWritesThemAndRestartsTheService()
        ' In these DWords -1 means checked and 0 unchecked, and LogProcess 2 selects rdbAlwaysLog.
        ' Here AutoEncrypt -1 enables btnBrowse and shows Dir in txtAuto.
        SetOptions(2, -1, "/srv/auto", 0, -1, 0)
        OpenOptions(Sub(dialog)
                        Assert.True(dialog.rdbAlwaysLog.Checked)
                        Assert.True(dialog.cbxAuto.Checked)
                        Assert.True(dialog.btnBrowse.Enabled)
                        Assert.Equal("/srv/auto", dialog.txtAuto.Text)
                        Assert.False(dialog.cbxObfuscate.Checked)
                        Assert.True(dialog.cbxFolder.Checked)
                        Assert.False(dialog.cbxErrorLog.Checked)
                        dialog.rdbNoLog.Checked = True
                        dialog.cbxAuto.Checked = False
                        Assert.False(dialog.btnBrowse.Enabled)
                        dialog.cbxObfuscate.Checked = True
                        dialog.cbxErrorLog.Checked = True
                        dialog.OK_Button.PerformClick()
                    End Sub)
        ' The order matches OptionValues: rdbNoLog gives LogProcess 0, the cleared cbxAuto gives
        ' 0, the three ticked boxes give -1, and cbxFolder keeps -1. Status stays "Running" after
        ' the restart.
        Assert.Equal(New Object() {0, 0, -1, -1, -1}, OptionValues())
        Assert.Equal("Running", service.GetValue("Status"))

        'A stopped service takes the values all the same and is left stopped.
        service.SetValue("Status", "Stopped")
        OpenOptions(Sub(dialog)
                        dialog.rdbAlwaysLog.Checked = True
                        dialog.OK_Button.PerformClick()
                    End Sub)
        ' Only LogProcess changes, to 2; the other values are kept from the first OK.
        Assert.Equal(New Object() {2, 0, -1, -1, -1}, OptionValues())
        Assert.Equal("Stopped", service.GetValue("Status"))
    End Sub

    <Fact>
    Public Sub OptionsBrowseSavesTheFolderAtOnceAndCancelWritesNothing()
        SetOptions(0, 0, "/srv/auto", -1, 0, -1)
        ' The trailing slash is trimmed so the path matches the one Dir is expected to hold after
        ' browsing.
        Dim folder As String = IO.Path.GetTempPath().TrimEnd("/"c)
        OpenOptions(Sub(dialog)
                        Assert.True(dialog.rdbNoLog.Checked)
                        Assert.False(dialog.btnBrowse.Enabled)
                        ' With AutoEncrypt 0, txtAuto shows "None" even though Dir holds
                        ' "/srv/auto".
                        Assert.Equal("None", dialog.txtAuto.Text)
                        dialog.cbxAuto.Checked = True
                        dialog.fbdAuto.SelectedPath = folder
                        ' This is registered before the click because the folder browser is modal;
                        ' the poll then runs from that browser's loop. SelectedPath is already
                        ' set, so accepting picks that folder.
                        WhenShown(Function(form) form.Text = "Browse For Folder", Sub(form) form.AcceptButton.PerformClick())
                        dialog.btnBrowse.PerformClick()
                        ' Browse writes Dir to the registry straight away, before OK or Cancel is
                        ' pressed.
                        Assert.Equal(folder, settings.GetValue("Dir"))
                        dialog.rdbAlwaysLog.Checked = True
                        dialog.cbxFolder.Checked = True
                        dialog.Cancel_Button.PerformClick()
                    End Sub)
        ' These are the values that SetOptions wrote, so Cancel discarded the new log level and
        ' both ticks. Dir still keeps the folder that Browse saved.
        Assert.Equal(New Object() {0, 0, -1, 0, -1}, OptionValues())
        Assert.Equal(folder, settings.GetValue("Dir"))
    End Sub

    <Fact>
    Public Sub ChangePasswordFirstFromNewuserThenWithTheNewPassword()
        ' With no saved password and no Data2, the dialog fills in the current password itself.
        Global.Encryptor.My.Settings.password = ""
        settings.DeleteValue("Data2", False)

        Dim dialog As dlgChPass = OpenChangePassword()
        Assert.Equal("newuser", dialog.txtCurPass.Text)
        ChangePassword(dialog, Nothing, "first", "first")
        ' Only the first line is compared; the message carries further lines after a carriage
        ' return.
        Assert.Equal("Password successfully changed.", messages.Single().Split(ControlChars.Cr)(0))
        AssertPasswordChangedTo("first", dialog)

        ' Called without False, this delete throws when the value is missing, so the step also
        ' proves the first change wrote LastCommand.
        service.DeleteValue("LastCommand")
        dialog = OpenChangePassword()
        ' Once a password exists, the current field starts blank and must be typed in.
        Assert.Equal("", dialog.txtCurPass.Text)
        ChangePassword(dialog, "first", "second", "second")
        AssertPasswordChangedTo("second", dialog)

        'A stopped service gets no command, and the change holds.
        service.SetValue("Status", "Stopped")
        service.DeleteValue("LastCommand")
        dialog = OpenChangePassword()
        ChangePassword(dialog, "second", "third", "third")
        Assert.Equal("Password successfully changed.", messages.Last().Split(ControlChars.Cr)(0))
        Assert.Equal("third", Global.Encryptor.My.Settings.password)
        Assert.Null(service.GetValue("LastCommand"))
        Assert.True(dialog.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChangePasswordRefusesABlankFieldAWrongPasswordOrAnUnconfirmedOneAndCancelGoesBack()
        Global.Encryptor.My.Settings.password = "current"
        settings.SetValue("Data2", Encrypted("current"), RegistryValueKind.Binary)
        ' This keeps the exact bytes for the later check. A fresh Encrypted call would not match
        ' them, because each encryption uses a new random IV.
        Dim stored = settings.GetValue("Data2")

        Dim dialog As dlgChPass = OpenChangePassword()
        ' All three refusals happen in the same dialog, which stays open. Each shows one message
        ' box, and main stays hidden throughout.
        ChangePassword(dialog, "current", "", "")
        ChangePassword(dialog, "wrong", "next", "next")
        ChangePassword(dialog, "current", "next", "other")
        Assert.Equal({"One or more required fields are blank.",
                      "Current password incorrect. Aborting change.",
                      "Confirmation does not match. Aborting change."}, messages)
        Assert.Equal(stored, settings.GetValue("Data2"))
        Assert.Null(service.GetValue("LastCommand"))
        Assert.False(main.Visible)

        'The saved setting takes the current password, but Data2 holds another one.
        settings.SetValue("Data2", Encrypted("elsewhere"), RegistryValueKind.Binary)
        ' This is refused although the setting holds "current", so the check reads Data2.
        ChangePassword(dialog, "current", "next", "next")
        Assert.Equal("Current password incorrect. Aborting change.", messages.Last())

        ' Cancel shows the main window again and disposes the dialog, and the saved setting is
        ' left as it was.
        dialog.Cancel_Button.PerformClick()
        Assert.True(main.Visible)
        Assert.True(dialog.IsDisposed)
        Assert.Equal("current", Global.Encryptor.My.Settings.password)
    End Sub

    Private Sub SetOptions(ByVal logProcess As Integer, ByVal autoEncrypt As Integer, ByVal dir As String, ByVal obfuscate As Integer, ByVal recurse As Integer, ByVal logErrors As Integer)
        ' Writing DWord kinds means GetValue returns Integers, which Assert.Equal can compare with
        ' the Integer literals in the expected arrays.
        settings.SetValue("LogProcess", logProcess, RegistryValueKind.DWord)
        settings.SetValue("AutoEncrypt", autoEncrypt, RegistryValueKind.DWord)
        settings.SetValue("Dir", dir, RegistryValueKind.String)
        settings.SetValue("Obfuscate", obfuscate, RegistryValueKind.DWord)
        settings.SetValue("RecurseDirectories", recurse, RegistryValueKind.DWord)
        settings.SetValue("LogErrors", logErrors, RegistryValueKind.DWord)
    End Sub

    Private Function OptionValues() As Object()
        ' Dir is left out here and checked on its own, since it is a string.
        Return {"LogProcess", "AutoEncrypt", "Obfuscate", "RecurseDirectories", "LogErrors"}.Select(Function(name) settings.GetValue(name)).ToArray()
    End Function

    'Clicks Options on the main window and runs use on the modal dialog, which use must close.
    Private Sub OpenOptions(ByVal use As Action(Of dlgOptions))
        Dim failure As Exception = Nothing
        WhenShown(Function(form) TypeOf form Is dlgOptions,
                  Sub(form)
                      ' use runs inside a timer tick, where an exception would not reach the test.
                      ' It is kept, the dialog is closed so ShowDialog returns, and then it is
                      ' rethrown below.
                      Try
                          use(DirectCast(form, dlgOptions))
                      Catch ex As Exception
                          failure = ex
                          form.Close()
                      End Try
                  End Sub)
        ' ShowDialog is modal, so this click returns only once the dialog has closed.
        main.btnOptions.PerformClick()
        If failure IsNot Nothing Then Throw New Exception("In the Options dialog", failure)
    End Sub

    Private Function OpenChangePassword() As dlgChPass
        ' dlgChPass is shown without being modal, so this returns at once with the dialog still
        ' open. Single also proves exactly one dialog is open.
        main.btnChPass.PerformClick()
        Assert.False(main.Visible)
        Return Application.OpenForms.OfType(Of dlgChPass)().Single()
    End Function

    'Fills the fields that are given and clicks OK, closing the message box that it shows.
    Private Sub ChangePassword(ByVal dialog As dlgChPass, ByVal current As String, ByVal newPassword As String, ByVal confirm As String)
        ' Passing Nothing leaves whatever text the dialog filled in.
        If current IsNot Nothing Then dialog.txtCurPass.Text = current
        dialog.txtNewPass.Text = newPassword
        dialog.txtConfirm.Text = confirm
        ' MessageBoxForm is Mono's message box type. The watcher is set up before OK because the
        ' box is modal and would block the click.
        WhenShown(Function(form) form.GetType().Name = "MessageBoxForm",
                  Sub(form)
                      messages.Add(MessageText(form))
                      form.Close()
                  End Sub)
        dialog.OK_Button.PerformClick()
    End Sub

    Private Sub AssertPasswordChangedTo(ByVal password As String, ByVal dialog As dlgChPass)
        Dim stored = DirectCast(settings.GetValue("Data2"), Byte())
        ' Decrypting with SimpleAes and svcKey proves Data2 holds the new password in the layout
        ' SimpleAes writes.
        Assert.Equal(password, Encoding.UTF8.GetString(New SimpleAes(Global.Encryptor.My.Settings.svcKey).DecryptData(stored)))
        Assert.Equal(password, Global.Encryptor.My.Settings.password)
        ' LastCommand 133 shows that the running service was sent a command.
        Assert.Equal(133, service.GetValue("LastCommand"))
        Assert.True(main.Visible)
        Assert.True(dialog.IsDisposed)
    End Sub

    'A password as Encryptor stores it in Data2.
    Private Shared Function Encrypted(ByVal password As String) As Byte()
        Return New SimpleAes(Global.Encryptor.My.Settings.svcKey).EncryptData(Encoding.UTF8.GetBytes(password))
    End Function

    'Mono's message box paints its text itself and keeps it in a private field.
    Private Shared Function MessageText(ByVal box As Form) As String
        Return CStr(box.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(box))
    End Function

    'Runs act once on the first open form that fits, from the message loop that a modal window runs.
    Private Shared Sub WhenShown(ByVal fits As Func(Of Form, Boolean), ByVal act As Action(Of Form))
        ' This is a Windows Forms timer, so its ticks run on the UI thread from whichever message
        ' loop is pumping, including a modal one.
        Dim poll As New Timer With {.Interval = 50}
        AddHandler poll.Tick, Sub()
                                  ' Forms that are not visible are skipped, so a form that is open
                                  ' but hidden does not count.
                                  Dim found As Form = Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(form) form.Visible AndAlso fits(form))
                                  If found Is Nothing Then Return
                                  ' The timer is disposed before act runs. Otherwise act, by
                                  ' opening another modal window, would let the timer tick again
                                  ' from that window's loop.
                                  poll.Dispose()
                                  act(found)
                              End Sub
        poll.Start()
    End Sub
End Class
