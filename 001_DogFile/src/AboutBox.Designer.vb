<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AboutBox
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AboutBox))
        Me.AboutProgramNameLabel = New System.Windows.Forms.Label()
        Me.AboutAuthorLabel = New System.Windows.Forms.Label()
        Me.AboutCopyRightLabel = New System.Windows.Forms.Label()
        Me.AboutLinkLabel = New System.Windows.Forms.LinkLabel()
        Me.OKButton = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AboutProgramNameLabel
        '
        Me.AboutProgramNameLabel.BackColor = System.Drawing.Color.Transparent
        Me.AboutProgramNameLabel.Font = New System.Drawing.Font("Tahoma", 22.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutProgramNameLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AboutProgramNameLabel.Location = New System.Drawing.Point(108, 38)
        Me.AboutProgramNameLabel.Name = "AboutProgramNameLabel"
        Me.AboutProgramNameLabel.Size = New System.Drawing.Size(286, 37)
        Me.AboutProgramNameLabel.TabIndex = 0
        Me.AboutProgramNameLabel.Text = "Dog File Pro 1.1"
        Me.AboutProgramNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AboutAuthorLabel
        '
        Me.AboutAuthorLabel.AutoSize = True
        Me.AboutAuthorLabel.BackColor = System.Drawing.Color.Transparent
        Me.AboutAuthorLabel.Font = New System.Drawing.Font("Verdana", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutAuthorLabel.ForeColor = System.Drawing.Color.Black
        Me.AboutAuthorLabel.Location = New System.Drawing.Point(19, 100)
        Me.AboutAuthorLabel.MinimumSize = New System.Drawing.Size(375, 0)
        Me.AboutAuthorLabel.Name = "AboutAuthorLabel"
        Me.AboutAuthorLabel.Size = New System.Drawing.Size(375, 18)
        Me.AboutAuthorLabel.TabIndex = 1
        Me.AboutAuthorLabel.Text = "Sample Software Studio"
        Me.AboutAuthorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AboutCopyRightLabel
        '
        Me.AboutCopyRightLabel.AutoSize = True
        Me.AboutCopyRightLabel.BackColor = System.Drawing.Color.Transparent
        Me.AboutCopyRightLabel.Font = New System.Drawing.Font("Verdana", 10.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutCopyRightLabel.Location = New System.Drawing.Point(19, 118)
        Me.AboutCopyRightLabel.MinimumSize = New System.Drawing.Size(375, 0)
        Me.AboutCopyRightLabel.Name = "AboutCopyRightLabel"
        Me.AboutCopyRightLabel.Size = New System.Drawing.Size(375, 17)
        Me.AboutCopyRightLabel.TabIndex = 2
        Me.AboutCopyRightLabel.Text = "Copyright 2010-2011"
        Me.AboutCopyRightLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AboutLinkLabel
        '
        Me.AboutLinkLabel.AutoSize = True
        Me.AboutLinkLabel.BackColor = System.Drawing.Color.Transparent
        Me.AboutLinkLabel.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.AboutLinkLabel.Location = New System.Drawing.Point(20, 151)
        Me.AboutLinkLabel.MinimumSize = New System.Drawing.Size(375, 0)
        Me.AboutLinkLabel.Name = "AboutLinkLabel"
        Me.AboutLinkLabel.Size = New System.Drawing.Size(375, 17)
        Me.AboutLinkLabel.TabIndex = 4
        Me.AboutLinkLabel.TabStop = True
        Me.AboutLinkLabel.Text = "www.SoltaRix.net"
        Me.AboutLinkLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'OKButton
        '
        Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.OKButton.ForeColor = System.Drawing.Color.White
        Me.OKButton.Location = New System.Drawing.Point(171, 196)
        Me.OKButton.Name = "OKButton"
        Me.OKButton.Size = New System.Drawing.Size(70, 23)
        Me.OKButton.TabIndex = 18
        Me.OKButton.Text = "OK"
        Me.OKButton.UseVisualStyleBackColor = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImage = CType(resources.GetObject("PictureBox1.BackgroundImage"), System.Drawing.Image)
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.PictureBox1.Location = New System.Drawing.Point(3, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(115, 121)
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'AboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.back
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(414, 241)
        Me.Controls.Add(Me.AboutProgramNameLabel)
        Me.Controls.Add(Me.AboutCopyRightLabel)
        Me.Controls.Add(Me.AboutAuthorLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.OKButton)
        Me.Controls.Add(Me.AboutLinkLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AboutBox"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "About Dog Files"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AboutAuthorLabel As System.Windows.Forms.Label
    Friend WithEvents AboutCopyRightLabel As System.Windows.Forms.Label
    Friend WithEvents AboutLinkLabel As System.Windows.Forms.LinkLabel
    Friend WithEvents OKButton As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents AboutProgramNameLabel As System.Windows.Forms.Label

End Class
