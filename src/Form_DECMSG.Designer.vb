<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_DECMSG
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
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

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_DECMSG))
        Me.TextBox_DEC = New System.Windows.Forms.TextBox()
        Me.Label_Focus = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'TextBox_DEC
        '
        Me.TextBox_DEC.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBox_DEC.BackColor = System.Drawing.Color.White
        Me.TextBox_DEC.ForeColor = System.Drawing.Color.Black
        Me.TextBox_DEC.Location = New System.Drawing.Point(3, 3)
        Me.TextBox_DEC.Multiline = True
        Me.TextBox_DEC.Name = "TextBox_DEC"
        Me.TextBox_DEC.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBox_DEC.Size = New System.Drawing.Size(577, 351)
        Me.TextBox_DEC.TabIndex = 5
        '
        'Label_Focus
        '
        Me.Label_Focus.AutoSize = True
        Me.Label_Focus.Location = New System.Drawing.Point(480, 13)
        Me.Label_Focus.Name = "Label_Focus"
        Me.Label_Focus.Size = New System.Drawing.Size(36, 13)
        Me.Label_Focus.TabIndex = 6
        Me.Label_Focus.Text = "Focus"
        '
        'Form_DECMSG
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(583, 356)
        Me.Controls.Add(Me.TextBox_DEC)
        Me.Controls.Add(Me.Label_Focus)
        Me.ForeColor = System.Drawing.Color.Black
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_DECMSG"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Free Message Encrypter - Decrypted message"
        Me.TopMost = True
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox_DEC As System.Windows.Forms.TextBox
    Friend WithEvents Label_Focus As System.Windows.Forms.Label
End Class
