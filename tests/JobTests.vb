''' <summary>
''' Drives the main encryption window through its default instances and the real clipboard, with
''' each test starting from its own .ini written by Start. Password entry, saving and closing are
''' checked first, then the clipboard watch timer, which decrypts tagged blocks into the
''' decrypted-message window and encrypts text marked with enc:. Answer replies to each message box
''' and counts them, and PumpUntil lets the form's timers run until a condition holds. The update
''' check is tested against a local HTTP listener, followed by the startup-check, help, about and
''' exit menu items.
''' </summary>
Public Class JobTests
    Inherits ProgramTest

    '################################################################################
    <Fact>
    Public Sub Start_WritesShowHelpAndShowsPasswordAndHelpWindows()
        ' The .ini has no showHelp key, yet the test expects one saved as Y after startup.
        Dim my_Form As Form_ENC = Start("DEBUG=Y" & vbCrLf)
        Assert.Equal("Y", Config_Read("showHelp"))
        Assert.True(my_Form.Visible)
        Assert.True(Screen.PrimaryScreen.WorkingArea.Contains(my_Form.Location))
        Assert.True(MyProject.Forms.Form_Help.Visible)
        ' The clipboard watch stays off until a password is confirmed.
        Assert.False(my_Form.Timer_Watch.Enabled)
    End Sub

    '################################################################################
    <Fact>
    Public Sub ConfirmPassword_RefusesEmptyAndTurnsWatchOn()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf)
        my_Form.Button_Confirm_PWD.PerformClick()
        ' An empty password is refused with one message box, which Answer closes.
        Assert.Equal(1, Answer.Shown)
        Assert.False(my_Form.Timer_Watch.Enabled)

        my_Form.TextBox_PWD.Text = "secret1"
        my_Form.Button_Confirm_PWD.PerformClick()
        Assert.Equal("secret1", DAT_ENC_Password)
        Assert.True(my_Form.Timer_Watch.Enabled)
        ' After confirming, the window is moved outside the primary screen's working area.
        Assert.False(Screen.PrimaryScreen.WorkingArea.Contains(my_Form.Location))
    End Sub

    <Fact>
    Public Sub ClosingPasswordWindow_ConfirmsInsteadOfEnding()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf)
        my_Form.TextBox_PWD.Text = "secret1"
        ' A user close is cancelled and treated as confirming the typed password.
        my_Form.Close()
        Assert.True(my_Form.Visible)
        Assert.Equal("secret1", DAT_ENC_Password)
        Assert.True(my_Form.Timer_Watch.Enabled)

        Dim my_Shutdown As New FormClosingEventArgs(CloseReason.WindowsShutDown, False)
        ' OnFormClosing is protected, so it is called through reflection with a shutdown reason,
        ' which the form must not cancel.
        GetType(Form).GetMethod("OnFormClosing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(my_Form, {my_Shutdown})
        Assert.False(my_Shutdown.Cancel)
    End Sub

    '################################################################################
    <Fact>
    Public Sub SavePassword_StoresItEncryptedAndNextStartReadsItBack()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf)
        my_Form.TextBox_PWD.Text = "secret1"
        ' Any message box the save shows is answered Yes.
        Answer.Result = DialogResult.Yes
        my_Form.Button_Save_PWD.PerformClick()
        Assert.NotEqual("", Config_Read("PWD"))
        ' A value is stored, but the plain password never appears in the file.
        Assert.DoesNotContain("secret1", IO.File.ReadAllText(DAT_Config))

        ' Clearing the default instance makes the next Start build a fresh form, and clearing the
        ' password means the check below can only pass by reading the saved .ini.
        MyProject.Forms.Form_ENC = Nothing
        DAT_ENC_Password = ""
        my_Form = Start(IO.File.ReadAllText(DAT_Config))
        Assert.Equal("secret1", DAT_ENC_Password)
        Assert.True(my_Form.Timer_Watch.Enabled)
    End Sub

    '################################################################################
    <Fact>
    Public Sub CopiedBlock_OpensDecryptedMessage()
        Dim my_Form As Form_ENC = StartWatching("secret1")
        ' The prefix checks that the watch finds the block inside surrounding text.
        Clipboard.SetText("copied: " & fme_Encrypt("hello world", "secret1"))
        Assert.True(PumpUntil(Function() MyProject.Forms.Form_DECMSG.Visible))
        Assert.Equal("hello world", MyProject.Forms.Form_DECMSG.TextBox_DEC.Text)
        ' After decrypting, the watch clears the clipboard.
        Assert.False(Clipboard.ContainsText())

        ' Confirming another password changes the key the watch decrypts with.
        my_Form.TextBox_PWD.Text = "wrong"
        my_Form.Button_Confirm_PWD.PerformClick()
        Clipboard.SetText(fme_Encrypt("hello world", "secret1"))
        ' The window already shows hello world, so the test waits for any change.
        Assert.True(PumpUntil(Function() MyProject.Forms.Form_DECMSG.TextBox_DEC.Text <> "hello world"))
        Assert.Equal("Cannot decrypt message - wrong password", MyProject.Forms.Form_DECMSG.TextBox_DEC.Text)

        ' A non-ASCII password must round-trip as well.
        my_Form.TextBox_PWD.Text = "pässwörd"
        my_Form.Button_Confirm_PWD.PerformClick()
        Clipboard.SetText(fme_Encrypt("hello world", "pässwörd"))
        Assert.True(PumpUntil(Function() MyProject.Forms.Form_DECMSG.TextBox_DEC.Text = "hello world"))
    End Sub

    <Fact>
    Public Sub CopiedBlockNotBase64_IsRefusedAndWatchGoesOn()
        Dim my_Form As Form_ENC = StartWatching("secret1")
        ' Correct tags around content that is not Base64 give one message box and no decrypted
        ' window, and the watch turns back on.
        Clipboard.SetText("<fme_encrypted_msg>not base64!</fme_encrypted_msg>")
        Assert.True(PumpUntil(Function() Answer.Shown = 1))
        Assert.True(PumpUntil(Function() my_Form.Timer_Watch.Enabled))
        Assert.Equal(0, Application.OpenForms.OfType(Of Form_DECMSG).Count)

        ' A closing tag before an opening one is not a block, so after two seconds of pumping the
        ' clipboard is left as it was.
        Clipboard.SetText("</fme_encrypted_msg> <fme_encrypted_msg>")
        PumpUntil(Function() False, 2)
        Assert.Equal("</fme_encrypted_msg> <fme_encrypted_msg>", Clipboard.GetText())
        Assert.True(my_Form.Timer_Watch.Enabled)
    End Sub

    '################################################################################
    <Fact>
    Public Sub CopiedEncText_IsEncryptedAndWatchGoesOn()
        Dim my_Form As Form_ENC = StartWatching("secret1")
        ' Text without the enc: marker is not touched.
        Clipboard.SetText("hello world")
        PumpUntil(Function() False, 2)
        Assert.Equal("hello world", Clipboard.GetText())

        ' Leading spaces before enc: are still accepted.
        Clipboard.SetText("  enc:hello world")
        Assert.True(PumpUntil(Function() my_Form.NotifyIcon_FME.BalloonTipText = "Message encrypted"))
        Assert.False(Clipboard.ContainsText())
        Assert.True(PumpUntil(Function() my_Form.Timer_Watch.Enabled))
    End Sub

    '################################################################################
    <Fact>
    Public Sub CheckUpdate_ReadsLocalPageWhenDebug()
        ' checkUpdate=N keeps startup from checking by itself, so only the explicit calls below
        ' reach the listener.
        Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf & "DEBUG=Y" & vbCrLf)
        Using my_Site As New Net.HttpListener
            my_Site.Prefixes.Add("http://localhost:80/")
            my_Site.Start()
            Dim my_Page As String = "#freemessageencrypter.ver:0.1#"
            ' Serves requests on a background task until Stop makes GetContext throw, which the
            ' empty Catch turns into the loop's end.
            Threading.Tasks.Task.Run(
                Sub()
                    Try
                        While True
                            Dim my_Context As Net.HttpListenerContext = my_Site.GetContext()
                            ' Only /mps.txt returns the version page, and any other path gets an
                            ' empty body.
                            Dim my_Bytes() As Byte = Text.Encoding.ASCII.GetBytes(If(my_Context.Request.Url.AbsolutePath = "/mps.txt", my_Page, ""))
                            my_Context.Response.OutputStream.Write(my_Bytes, 0, my_Bytes.Length)
                            my_Context.Response.Close()
                        End While
                    Catch ex As Exception 'the listener is stopped
                    End Try
                End Sub)
            ' No turns down any update offer, so the check shows its message without acting on it.
            Answer.Result = DialogResult.No
            Assert.True(CheckUpdate(True))
            ' Version 0.1 matches the program's own, so no message box appears.
            Assert.Equal(0, Answer.Shown)
            ' my_Page is captured by the lambda, so the next request serves 0.2, which is newer
            ' and produces one message box.
            my_Page = "#freemessageencrypter.ver:0.2#"
            Assert.True(CheckUpdate(True))
            Assert.Equal(1, Answer.Shown)
            my_Site.Stop()
        End Using
        ' With the listener stopped, the check cannot read the page and returns False.
        Assert.False(CheckUpdate(True))
    End Sub

    <Fact>
    Public Sub CheckUpdateAtStartup_TogglesAndNextStartHonoursIt()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf)
        Assert.False(my_Form.ToolStripMenuItem_CkStartup.Checked)
        ' Each click toggles the item and saves checkUpdate as Y or N.
        my_Form.ToolStripMenuItem_CkStartup.PerformClick()
        Assert.True(my_Form.ToolStripMenuItem_CkStartup.Checked)
        Assert.Equal("Y", Config_Read("checkUpdate"))
        my_Form.ToolStripMenuItem_CkStartup.PerformClick()
        Assert.Equal("N", Config_Read("checkUpdate"))

        ' A fresh form started from the saved .ini, which holds N, shows the item unchecked.
        MyProject.Forms.Form_ENC = Nothing
        Assert.False(Start(IO.File.ReadAllText(DAT_Config)).ToolStripMenuItem_CkStartup.Checked)
    End Sub

    '################################################################################
    <Fact>
    Public Sub Help_CheckboxSavesShowHelpAndStartHonoursIt()
        Start("checkUpdate=N" & vbCrLf)
        ' Setting Checked directly still fires the handler that saves showHelp.
        MyProject.Forms.Form_Help.CheckBox_Help.Checked = False
        Assert.Equal("N", Config_Read("showHelp"))
        MyProject.Forms.Form_Help.CheckBox_Help.Checked = True
        Assert.Equal("Y", Config_Read("showHelp"))

        ' Both default instances are cleared so that the restart builds new windows.
        MyProject.Forms.Form_Help = Nothing
        MyProject.Forms.Form_ENC = Nothing
        Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf)
        ' With showHelp=N, no help window opens at startup, but the menu item still opens one.
        Assert.Equal(0, Application.OpenForms.OfType(Of Form_Help).Count)
        MyProject.Forms.Form_ENC.ToolStripMenuItem_Help.PerformClick()
        Assert.True(MyProject.Forms.Form_Help.Visible)
    End Sub

    '################################################################################
    <Fact>
    Public Sub About_ShowsNameAndVersion()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf)
        my_Form.ToolStripMenuItem_About.PerformClick()
        Assert.True(MyProject.Forms.Form_About.Visible)
        ' The title is the program name followed by v0.1.
        Assert.Equal(DAT_PrgName & " v0.1", MyProject.Forms.Form_About.Label_Title.Text)
    End Sub

    '################################################################################
    <Fact>
    Public Sub Exit_ClosesMainFormAndDecryptedMessage()
        Dim my_Form As Form_ENC = Start("checkUpdate=N" & vbCrLf & "showHelp=N" & vbCrLf)
        ' Exit has to hide an open decrypted-message window as well as the main form.
        MyProject.Forms.Form_DECMSG.Show()
        my_Form.ToolStripMenuItem_Exit.PerformClick()
        Assert.False(my_Form.Visible)
        Assert.False(MyProject.Forms.Form_DECMSG.Visible)
    End Sub
End Class
