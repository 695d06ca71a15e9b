' Shows a help popup explaining how to encrypt text by prefixing it with "ENC:", selecting it and
' copying, and how to decrypt by copying encrypted text. Loading fills the instructions, sets the
' checkbox from the stored "showHelp" setting, and places the form at the screen's bottom-right.
' Clicking the form or most of its controls disposes it, and the checkbox writes its state back to
' the setting.
Imports System

Public Class Form_Help

    Private Sub Form_Help_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Click, Label_HowTo.Click, _
                Label_Help.Click, PictureBox_Pic.Click, Label_Border.Click, PictureBox_Close.Click
        ' The form is disposed rather than hidden, so this instance cannot be shown again.
        Me.Dispose()
    End Sub

    Private Sub Form_Help_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Label_HowTo.Text = "starts it with ""ENC:"", example:" & vbCrLf & vbCrLf & "ENC:this is a test!" & vbCrLf & vbCrLf & _
                            "then select it and press CTRL-C" & vbCrLf & vbCrLf & "the message will be automatically replaced with the encrypted one!"

        Label_HowTo2.Text = "select the encrypted message and press CTRL-C" & vbCrLf & vbCrLf & "a popup window, with the decrypted message, will open automatically!"

        Label_Border.Location = New Point(0, 0)
        Label_Border.Width = Me.Width
        Label_Border.Height = Me.Height
        Label_Border.Text = ""
        ' The label covers the whole form, so it is sent to the back to keep the other controls
        ' visible over it.
        Label_Border.SendToBack()

        ' Any stored value other than "N", including an empty or missing one, leaves the box
        ' checked. Setting Checked here can raise CheckedChanged, which saves the same value back.
        If Config_Read("showHelp", "") = "N" Then
            CheckBox_Help.Checked = False
        Else
            CheckBox_Help.Checked = True
        End If

        Form_SHOW()
    End Sub
    Public Sub Form_SHOW()
        ' If the working area is 1920 wide and the form is 300 wide, X is 1920 - 300 - 1 = 1619,
        ' one pixel in from the right edge.
        Me.Location = New Point(Screen.PrimaryScreen.WorkingArea.Width - Me.Width - 1, Screen.PrimaryScreen.WorkingArea.Height - Me.Height - 1)
        Application.DoEvents()
    End Sub
    Private Sub CheckBox_Help_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox_Help.CheckedChanged
        If CheckBox_Help.Checked Then
            Config_Save("showHelp", "Y", "", False)

        Else
            Config_Save("showHelp", "N", "", False)
        End If
    End Sub
End Class
