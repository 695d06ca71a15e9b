<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form_Help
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form_Help))
        Me.PictureBox_Pic = New System.Windows.Forms.PictureBox
        Me.Label_Help = New System.Windows.Forms.Label
        Me.Label_HowTo = New System.Windows.Forms.Label
        Me.Label_Border = New System.Windows.Forms.Label
        Me.Label_HowTo2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.CheckBox_Help = New System.Windows.Forms.CheckBox
        Me.PictureBox_Close = New System.Windows.Forms.PictureBox
        CType(Me.PictureBox_Pic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PictureBox_Pic
        '
        Me.PictureBox_Pic.Image = CType(resources.GetObject("PictureBox_Pic.Image"), System.Drawing.Image)
        Me.PictureBox_Pic.Location = New System.Drawing.Point(1, 5)
        Me.PictureBox_Pic.Name = "PictureBox_Pic"
        Me.PictureBox_Pic.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox_Pic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Pic.TabIndex = 0
        Me.PictureBox_Pic.TabStop = False
        '
        'Label_Help
        '
        Me.Label_Help.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label_Help.Location = New System.Drawing.Point(57, 5)
        Me.Label_Help.Name = "Label_Help"
        Me.Label_Help.Size = New System.Drawing.Size(221, 16)
        Me.Label_Help.TabIndex = 1
        Me.Label_Help.Text = "Free Message Encrypter is active."
        '
        'Label_HowTo
        '
        Me.Label_HowTo.Location = New System.Drawing.Point(195, 29)
        Me.Label_HowTo.Name = "Label_HowTo"
        Me.Label_HowTo.Size = New System.Drawing.Size(331, 93)
        Me.Label_HowTo.TabIndex = 2
        Me.Label_HowTo.Text = "help"
        '
        'Label_Border
        '
        Me.Label_Border.BackColor = System.Drawing.Color.Transparent
        Me.Label_Border.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label_Border.Location = New System.Drawing.Point(13, 65)
        Me.Label_Border.Name = "Label_Border"
        Me.Label_Border.Size = New System.Drawing.Size(100, 23)
        Me.Label_Border.TabIndex = 3
        Me.Label_Border.Text = "border"
        '
        'Label_HowTo2
        '
        Me.Label_HowTo2.Location = New System.Drawing.Point(195, 130)
        Me.Label_HowTo2.Name = "Label_HowTo2"
        Me.Label_HowTo2.Size = New System.Drawing.Size(328, 65)
        Me.Label_HowTo2.TabIndex = 4
        Me.Label_HowTo2.Text = "help"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(57, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(147, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "To encrypt a message:"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(57, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(147, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "To decrypt a message:"
        '
        'CheckBox_Help
        '
        Me.CheckBox_Help.AutoSize = True
        Me.CheckBox_Help.Location = New System.Drawing.Point(13, 202)
        Me.CheckBox_Help.Name = "CheckBox_Help"
        Me.CheckBox_Help.Size = New System.Drawing.Size(139, 17)
        Me.CheckBox_Help.TabIndex = 7
        Me.CheckBox_Help.Text = "open this help at startup"
        Me.CheckBox_Help.UseVisualStyleBackColor = True
        '
        'PictureBox_Close
        '
        Me.PictureBox_Close.Image = CType(resources.GetObject("PictureBox_Close.Image"), System.Drawing.Image)
        Me.PictureBox_Close.Location = New System.Drawing.Point(516, 5)
        Me.PictureBox_Close.Name = "PictureBox_Close"
        Me.PictureBox_Close.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox_Close.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox_Close.TabIndex = 8
        Me.PictureBox_Close.TabStop = False
        '
        'Form_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(535, 226)
        Me.Controls.Add(Me.PictureBox_Close)
        Me.Controls.Add(Me.CheckBox_Help)
        Me.Controls.Add(Me.Label_HowTo2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label_HowTo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label_Border)
        Me.Controls.Add(Me.Label_Help)
        Me.Controls.Add(Me.PictureBox_Pic)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Form_Help"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Form_Help"
        Me.TopMost = True
        CType(Me.PictureBox_Pic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox_Close, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PictureBox_Pic As System.Windows.Forms.PictureBox
    Friend WithEvents Label_Help As System.Windows.Forms.Label
    Friend WithEvents Label_HowTo As System.Windows.Forms.Label
    Friend WithEvents Label_Border As System.Windows.Forms.Label
    Friend WithEvents Label_HowTo2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents CheckBox_Help As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox_Close As System.Windows.Forms.PictureBox
End Class
