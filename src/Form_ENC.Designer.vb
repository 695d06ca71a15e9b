<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_ENC
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_ENC))
        Me.TextBox_PWD = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Button_Save_PWD = New System.Windows.Forms.Button()
        Me.Timer_Watch = New System.Windows.Forms.Timer(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem_EncryptClipboard = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_EncryptClipboard_ENC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_SetPassword = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_CkUpd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_CkStartup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem_Donate = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_About = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem_Exit = New System.Windows.Forms.ToolStripMenuItem()
        Me.NotifyIcon_FME = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.Button_Confirm_PWD = New System.Windows.Forms.Button()
        Me.ToolStripMenuItem_Help = New System.Windows.Forms.ToolStripMenuItem()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox_PWD
        '
        Me.TextBox_PWD.BackColor = System.Drawing.Color.White
        Me.TextBox_PWD.ForeColor = System.Drawing.Color.Black
        Me.TextBox_PWD.Location = New System.Drawing.Point(65, 49)
        Me.TextBox_PWD.MaxLength = 32
        Me.TextBox_PWD.Name = "TextBox_PWD"
        Me.TextBox_PWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBox_PWD.Size = New System.Drawing.Size(156, 20)
        Me.TextBox_PWD.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(3, 52)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Password:"
        '
        'Button_Save_PWD
        '
        Me.Button_Save_PWD.BackColor = System.Drawing.Color.White
        Me.Button_Save_PWD.ForeColor = System.Drawing.Color.Black
        Me.Button_Save_PWD.Location = New System.Drawing.Point(293, 49)
        Me.Button_Save_PWD.Name = "Button_Save_PWD"
        Me.Button_Save_PWD.Size = New System.Drawing.Size(60, 20)
        Me.Button_Save_PWD.TabIndex = 17
        Me.Button_Save_PWD.Text = "Save"
        Me.Button_Save_PWD.UseVisualStyleBackColor = False
        '
        'Timer_Watch
        '
        Me.Timer_Watch.Interval = 1000
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem_EncryptClipboard, Me.ToolStripMenuItem_EncryptClipboard_ENC, Me.ToolStripMenuItem_SetPassword, Me.ToolStripSeparator2, Me.ToolStripMenuItem_CkUpd, Me.ToolStripMenuItem_CkStartup, Me.ToolStripSeparator1, Me.ToolStripMenuItem_Help, Me.ToolStripMenuItem_Donate, Me.ToolStripMenuItem_About, Me.ToolStripMenuItem_Exit})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(307, 214)
        '
        'ToolStripMenuItem_EncryptClipboard
        '
        Me.ToolStripMenuItem_EncryptClipboard.Name = "ToolStripMenuItem_EncryptClipboard"
        Me.ToolStripMenuItem_EncryptClipboard.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_EncryptClipboard.Text = "Encrypt message in clipboard"
        Me.ToolStripMenuItem_EncryptClipboard.Visible = False
        '
        'ToolStripMenuItem_EncryptClipboard_ENC
        '
        Me.ToolStripMenuItem_EncryptClipboard_ENC.Name = "ToolStripMenuItem_EncryptClipboard_ENC"
        Me.ToolStripMenuItem_EncryptClipboard_ENC.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_EncryptClipboard_ENC.Text = "Only encrypt messages that starts with ""enc:"""
        Me.ToolStripMenuItem_EncryptClipboard_ENC.Visible = False
        '
        'ToolStripMenuItem_SetPassword
        '
        Me.ToolStripMenuItem_SetPassword.Name = "ToolStripMenuItem_SetPassword"
        Me.ToolStripMenuItem_SetPassword.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_SetPassword.Text = "Set password"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(303, 6)
        '
        'ToolStripMenuItem_CkUpd
        '
        Me.ToolStripMenuItem_CkUpd.Name = "ToolStripMenuItem_CkUpd"
        Me.ToolStripMenuItem_CkUpd.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_CkUpd.Text = "Check for updates"
        '
        'ToolStripMenuItem_CkStartup
        '
        Me.ToolStripMenuItem_CkStartup.Name = "ToolStripMenuItem_CkStartup"
        Me.ToolStripMenuItem_CkStartup.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_CkStartup.Text = "Check for updates at startup"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(303, 6)
        '
        'ToolStripMenuItem_Donate
        '
        Me.ToolStripMenuItem_Donate.Name = "ToolStripMenuItem_Donate"
        Me.ToolStripMenuItem_Donate.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_Donate.Text = "Donate!"
        '
        'ToolStripMenuItem_About
        '
        Me.ToolStripMenuItem_About.Name = "ToolStripMenuItem_About"
        Me.ToolStripMenuItem_About.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_About.Text = "About"
        '
        'ToolStripMenuItem_Exit
        '
        Me.ToolStripMenuItem_Exit.Name = "ToolStripMenuItem_Exit"
        Me.ToolStripMenuItem_Exit.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_Exit.Text = "Exit"
        '
        'NotifyIcon_FME
        '
        Me.NotifyIcon_FME.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon_FME.Icon = CType(resources.GetObject("NotifyIcon_FME.Icon"), System.Drawing.Icon)
        Me.NotifyIcon_FME.Text = "Free Message Encrypter"
        Me.NotifyIcon_FME.Visible = True
        '
        'Button_Confirm_PWD
        '
        Me.Button_Confirm_PWD.BackColor = System.Drawing.Color.White
        Me.Button_Confirm_PWD.ForeColor = System.Drawing.Color.Black
        Me.Button_Confirm_PWD.Location = New System.Drawing.Point(227, 49)
        Me.Button_Confirm_PWD.Name = "Button_Confirm_PWD"
        Me.Button_Confirm_PWD.Size = New System.Drawing.Size(60, 20)
        Me.Button_Confirm_PWD.TabIndex = 19
        Me.Button_Confirm_PWD.Text = "Confirm"
        Me.Button_Confirm_PWD.UseVisualStyleBackColor = False
        '
        'ToolStripMenuItem_Help
        '
        Me.ToolStripMenuItem_Help.Name = "ToolStripMenuItem_Help"
        Me.ToolStripMenuItem_Help.Size = New System.Drawing.Size(306, 22)
        Me.ToolStripMenuItem_Help.Text = "Help"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(350, 34)
        Me.Label1.TabIndex = 20
        Me.Label1.Text = "This password will be used to encrypt/decrypt messages. For strong encryption use" & _
            " at least a password of 8 characters."
        '
        'Form_ENC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(358, 77)
        Me.Controls.Add(Me.Button_Confirm_PWD)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox_PWD)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Button_Save_PWD)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Form_ENC"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free Message Encrypter"
        Me.TopMost = True
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_PWD As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Button_Save_PWD As System.Windows.Forms.Button
    Friend WithEvents Timer_Watch As System.Windows.Forms.Timer
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem_EncryptClipboard As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_EncryptClipboard_ENC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_SetPassword As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Exit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NotifyIcon_FME As System.Windows.Forms.NotifyIcon
    Friend WithEvents Button_Confirm_PWD As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_Donate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_About As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem_CkUpd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_CkStartup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem_Help As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
