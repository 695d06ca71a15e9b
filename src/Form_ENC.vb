''' <summary>
''' Watches the clipboard on a timer: text wrapped in &lt;fme_encrypted_msg&gt; tags is
''' Base64-decoded, decrypted with the shared DAT_ENC_Password and shown in Form_DECMSG, while other
''' copied text is encrypted with fme_Encrypt and typed into the focused window with SendKeys. The
''' form also acts as the password dialog; it sets DAT_ENC_Password, starts the timer through
''' Enable_Watch, and can store the password AES-encrypted under the "PWD" config key for
''' Form_ENC_Load to restore. The form is hidden by moving it off screen rather than closing it, and
''' a user close is cancelled unless the Exit menu item has set PRV_Close first.
''' </summary>
Public Class Form_ENC
    ''' <summary>
    ''' Converted to a string with Encoding.Default and passed as both key and IV when the password
    ''' is saved and loaded, so both paths must use these same bytes or the stored password cannot
    ''' be read back.
    ''' </summary>
    Private PRV_PwdBytes() As Byte = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}
    ''' <summary>
    ''' Polled in the timer tick to wait until CTRL is no longer down.
    ''' </summary>
    Public Declare Auto Function GetAsyncKeyState Lib "user32.dll" (ByVal vkey As Integer) As Short 'API to allow us to get the state of a keypress
    Private PRV_Close As Boolean = False 'if the value is "false" we don't want to allow to close the program
    Private KeyResult As Long

    '################################################################################
    Private Sub Button_Save_PWD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Save_PWD.Click
        If TextBox_PWD.Text = "" Then
            MessageBox.Show("Please enter a password!", DAT_PrgName, MessageBoxButtons.OK)
            Exit Sub
        End If
        If MessageBox.Show("Saving password is not secure! Are you sure you want to save it?", DAT_PrgName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then
            ' The encrypted bytes are Base64-encoded so they can be stored as text; Form_ENC_Load
            ' decodes and decrypts them the same way.
            Config_Save("PWD", Convert.ToBase64String(encryptStringToBytes_AES(TextBox_PWD.Text, System.Text.Encoding.Default.GetString(PRV_PwdBytes), System.Text.Encoding.Default.GetString(PRV_PwdBytes))))
            ' After saving, applies the password exactly as the Confirm button does: it enables
            ' watching and hides the form.
            Button_Confirm_PWD_Click(Nothing, Nothing)
        End If
    End Sub
    '################################################################################

    Private Sub Timer_Watch_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer_Watch.Tick
        ' The timer is stopped for the whole tick, because the tick shows message boxes, sleeps
        ' and pumps messages with DoEvents, and a second tick must not start meanwhile; both exits
        ' below turn it back on.
        Timer_Watch.Enabled = False
        Dim Clip_Text As String
        '-------------------------------
        If Clipboard.ContainsText Then 'if there is text in clipboard...
            Clip_Text = Clipboard.GetText 'get the text
            ' The second InStr starts searching at the opening tag's position, so a closing tag
            ' that comes only before the opening tag does not count.
            If InStr(Clip_Text, "<fme_encrypted_msg>") > 0 AndAlso InStr(InStr(Clip_Text, "<fme_encrypted_msg>"), Clip_Text, "</fme_encrypted_msg>") > 0 Then 'if the text contains the encoded encapsulation tags... (a message was encrypted)
                ' Clearing the clipboard keeps the next tick from handling the same text again.
                Clipboard.Clear() 'clear clipboard
                Dim temp_ENC As String
                Dim encMSG As String = ""
                ' 19 is the length of the opening tag. For
                ' "xx<fme_encrypted_msg>QUJD</fme_encrypted_msg>" the tag starts at 3, Mid from 22
                ' leaves "QUJD</fme_encrypted_msg>", and the Left step below cuts that down to
                ' "QUJD".
                Clip_Text = Mid(Clip_Text, InStr(Clip_Text, "<fme_encrypted_msg>") + 19)
                Clip_Text = Strings.Left(Clip_Text, InStr(Clip_Text, "</fme_encrypted_msg>") - 1)
                encMSG = "<fme_encrypted_msg>" & Clip_Text & "</fme_encrypted_msg>"
                ' Removing CR and LF turns a block that was wrapped over several lines back into
                ' one Base64 run.
                Clip_Text = Clip_Text.Replace(Chr(13), "")
                Clip_Text = Clip_Text.Replace(Chr(10), "")
                temp_ENC = ""
                Dim encBytes() As Byte
                Try
                    encBytes = System.Convert.FromBase64String(Clip_Text)
                Catch ex As Exception
                    MessageBox.Show("Cannot decode message - wrong format?", DAT_PrgName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Timer_Watch.Enabled = True 're-enable the timer
                    Exit Sub
                End Try
                ' The password is passed as both key and IV arguments.
                temp_ENC = decryptStringFromBytes_AES(encBytes, DAT_ENC_Password, DAT_ENC_Password)
                '---------
                If temp_ENC = "[Decrypt error - wrong key?]" Then 'if decryption was not successful due to an incorrect password
                    temp_ENC = "Cannot decrypt message - wrong password"
                Else
                    ' The plaintext starts with a <random>…</random> block that is dropped here.
                    ' For "<random>ab</random>Hi", the first Mid gives "ab</random>Hi";
                    ' "</random>" is then found at 3, and Mid from 12 leaves "Hi".
                    temp_ENC = Mid(temp_ENC, InStr(temp_ENC, "<random>") + 8)
                    temp_ENC = Mid(temp_ENC, InStr(temp_ENC, "</random>") + 9)
                End If
                '---------
                Form_DECMSG.Show()
                Form_DECMSG.TextBox_DEC.Text = temp_ENC
                ' Focus goes to the label rather than the text box that holds the decrypted
                ' message.
                Form_DECMSG.Label_Focus.Focus()
                Application.DoEvents()
            Else
                Clip_Text = LTrim(Clip_Text)
                ' When DAT_ClipWatch_ENC is False, any copied text is encrypted. When it is True,
                ' only text that starts with "ENC:" in any letter case after leading spaces is
                ' encrypted; Form_ENC_Load sets it to True.
                If (Strings.Left(Clip_Text, 4).ToUpper() = "ENC:" And DAT_ClipWatch_ENC) Or (Not DAT_ClipWatch_ENC) Then 'if clipboard watch on "enc:" is enabled - act if the text contains the appropriate "enc:" trigger
                    Clipboard.Clear() 'clear clipboard
                    If Strings.Left(Clip_Text, 4).ToUpper() = "ENC:" Then
                        Clip_Text = Mid(Clip_Text, 5)
                    End If
                    ' Text is usually copied with Ctrl+C, so typing waits until CTRL is released;
                    ' otherwise the simulated keystrokes would combine with the held CTRL key.
                    While GetAsyncKeyState(Keys.ControlKey) <> 0 'keep on hold until the CTRL key is released
                        FORM_ShowBaloon(DAT_PrgName, "Message copied, release the CTRL key!")
                        System.Threading.Thread.Sleep(100)
                        Application.DoEvents()
                    End While
                    FORM_ShowBaloon(DAT_PrgName, "Encrypting message...")
                    Dim tmp_Encoded As String = fme_Encrypt(Clip_Text, DAT_ENC_Password)
                    ' The result is sent in 20-character pieces. "+" becomes "{+}" because
                    ' SendKeys reads a bare "+" as SHIFT, so "ab+c" is sent as "ab{+}c". Mid from
                    ' 21 then drops the piece just sent.
                    While tmp_Encoded <> ""
                        SendKeys.Send(Replace(Strings.Left(tmp_Encoded, 20), "+", "{+}")) 'this is just a tweak to make the progressing message look like it's actually writing the sent message (this layers the text in the textbox)
                        SendKeys.Flush()
                        Application.DoEvents()
                        tmp_Encoded = Mid(tmp_Encoded, 21)
                    End While
                    FORM_ShowBaloon(DAT_PrgName, "Message encrypted")
                End If
            End If
        End If
        '-------------------------------
        Application.DoEvents()
        Timer_Watch.Enabled = True 're-enable the timer
    End Sub
    '################################################################################
    Private Sub Form_ENC_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        '------------
        If PRV_Close = False And e.CloseReason = CloseReason.UserClosing Then 'If the user closes the window without asking to exit (via the system tray icon menu)
            e.Cancel = True 'don't allow to close the program
            Button_Confirm_PWD_Click(Nothing, Nothing)
        Else
            If Form_DECMSG.Visible Then
                Form_DECMSG.Close()
            End If
        End If
    End Sub
    '################################################################################
    Private Sub Form_ENC_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim tmp_PWD As String
        ' Init_Data runs before the config reads and shared settings below.
        Init_Data() 'Initdata
        Clipboard.Clear() 'clean clipboard
        Me.Show()
        '----------
        tmp_PWD = Config_Read("PWD")
        If tmp_PWD <> "" Then
            ' Reverses Button_Save_PWD_Click: Base64-decode, then decrypt with the same bytes as
            ' key and IV. A stored password hides the form at once.
            tmp_PWD = decryptStringFromBytes_AES(Convert.FromBase64String(tmp_PWD), System.Text.Encoding.Default.GetString(PRV_PwdBytes), System.Text.Encoding.Default.GetString(PRV_PwdBytes))
            DAT_ENC_Password = tmp_PWD
            Form_HIDE()
        Else
            Form_SHOW()
        End If
        '----------
        DAT_ClipWatch_ENC = True
        ' Watching starts only once a password exists; otherwise it starts after
        ' Button_Confirm_PWD_Click.
        If DAT_ENC_Password <> "" Then
            Enable_Watch()
        End If
        '----------
        If Config_Read("checkUpdate") = "N" Then 'if user doesn't want updates at startup
            ToolStripMenuItem_CkStartup.Checked = False 'set the context menu so that update at startup is not enabled
        Else 'if user wants updates at startup
            ToolStripMenuItem_CkStartup.Checked = True 'enable updating at startup
            CheckUpdate(True) 'check silently for updates
        End If
        '----------
        If Config_Read("showHelp") <> "N" Then
            Form_Help.Show()
        End If

        FORM_ShowBaloon("Free Message Encrypter", "Automatic encryption/decryption is active!")
    End Sub
    '################################################################################
    Private Sub Button_Confirm_PWD_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button_Confirm_PWD.Click
        '--------------
        If TextBox_PWD.Text <> "" Then
            ' The confirmed password replaces the shared DAT_ENC_Password that the timer uses for
            ' both encryption and decryption.
            DAT_ENC_Password = TextBox_PWD.Text
            Enable_Watch() 'enable watching the clipboard
            Form_HIDE() 'hide password dialog
        Else 'if no pwd has been entered
            MessageBox.Show("Please enter a password!", DAT_PrgName, MessageBoxButtons.OK)
        End If
        '--------------
    End Sub
    '################################################################################
    Private Sub Form_HIDE()
        ' Moving the form one pixel past the working area hides it while it stays open and its
        ' timer keeps running; Form_SHOW brings it back.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width + 1, Screen.PrimaryScreen.WorkingArea.Height + 1) 'hides Form_ENC from desktop
        Application.DoEvents()
    End Sub
    '################################################################################
    Private Sub Form_SHOW()
        ' Centres the form. For a 1920x1040 working area and a 400x200 form, the result is (760,
        ' 420).
        Me.Location = New Point(CInt((Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2), CInt((Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2)) 'Putting Form_ENC in the center of the desktop
        Application.DoEvents()
    End Sub
    '################################################################################
    Private Sub Enable_Watch(Optional ByVal my_Enable As Boolean = True)
        'proc to enable/disable encryption/decryption by timer
        Clipboard.Clear() 'clean clipboard
        ' The clipboard is cleared first so the first tick does not act on content that was there
        ' earlier; passing False stops watching.
        Timer_Watch.Enabled = my_Enable 'enable watching the clipboard
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_About_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_About.Click
        Form_About.Show()
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_Donate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Donate.Click
        System.Diagnostics.Process.Start("http://samplesoftware.example")
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_Exit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Exit.Click
        ' Setting the flag before Close lets Form_ENC_FormClosing allow the close.
        PRV_Close = True 'enable form-closing
        Me.Close() 'close program
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_SetPassword_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_SetPassword.Click
        Form_SHOW()
    End Sub
    '################################################################################
    Private Sub NotifyIcon_FME_MouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles NotifyIcon_FME.MouseClick
        ' Only a left click opens help.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            Form_Help.Show()
        End If
    End Sub
    '--------------------------------------------------------------------------------
    Public Sub FORM_ShowBaloon(ByVal my_Title As String, ByVal my_Text As String)
        NotifyIcon_FME.BalloonTipIcon = ToolTipIcon.None
        NotifyIcon_FME.BalloonTipTitle = my_Title
        NotifyIcon_FME.BalloonTipText = my_Text
        ' Shows for 2000 ms; DoEvents lets the balloon appear even while the timer tick is busy in
        ' its wait and send loops.
        NotifyIcon_FME.ShowBalloonTip(2000)
        Application.DoEvents()
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_CkUpd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_CkUpd.Click
        CheckUpdate(False)
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_CkStartup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_CkStartup.Click
        ' Flips the check mark and stores "N" or "Y", which Form_ENC_Load reads at the next start.
        If ToolStripMenuItem_CkStartup.Checked Then
            Config_Save("checkUpdate", "N")
            ToolStripMenuItem_CkStartup.Checked = False
        Else
            ToolStripMenuItem_CkStartup.Checked = True
            Config_Save("checkUpdate", "Y")
        End If
    End Sub
    '################################################################################
    Private Sub ToolStripMenuItem_Help_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem_Help.Click
        Form_Help.Show()
    End Sub

End Class
