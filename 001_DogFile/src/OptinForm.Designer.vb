<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OptinForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OptinForm))
		Me.WebBrowser1 = New System.Windows.Forms.WebBrowser
		Me.optinMsgLabel = New System.Windows.Forms.Label
		Me.OKButton = New System.Windows.Forms.Button
		Me.SuspendLayout()
		'
		'WebBrowser1
		'
		Me.WebBrowser1.Location = New System.Drawing.Point(22, 32)
		Me.WebBrowser1.MinimumSize = New System.Drawing.Size(20, 20)
		Me.WebBrowser1.Name = "WebBrowser1"
		Me.WebBrowser1.ScrollBarsEnabled = False
		Me.WebBrowser1.Size = New System.Drawing.Size(400, 300)
		Me.WebBrowser1.TabIndex = 0
		Me.WebBrowser1.Url = New System.Uri("http://www.optin.example/wp-content/optin.html", System.UriKind.Absolute)
		'
		'optinMsgLabel
		'
		Me.optinMsgLabel.BackColor = System.Drawing.Color.Transparent
		Me.optinMsgLabel.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.optinMsgLabel.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.optinMsgLabel.Location = New System.Drawing.Point(12, 336)
		Me.optinMsgLabel.Name = "optinMsgLabel"
		Me.optinMsgLabel.Size = New System.Drawing.Size(420, 64)
		Me.optinMsgLabel.TabIndex = 1
		Me.optinMsgLabel.Text = "To have the license key delivered to your email box, " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "submit your name and email addres" & _
			"s above. Once " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "submitted, click OK to close this dialog."
		Me.optinMsgLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
		'
		'OKButton
		'
		Me.OKButton.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
		Me.OKButton.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.OKButton.ForeColor = System.Drawing.Color.White
		Me.OKButton.Location = New System.Drawing.Point(174, 409)
		Me.OKButton.Name = "OKButton"
		Me.OKButton.Size = New System.Drawing.Size(92, 26)
		Me.OKButton.TabIndex = 2
		Me.OKButton.Text = "OK"
		Me.OKButton.UseVisualStyleBackColor = False
		'
		'OptinForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackgroundImage = Global.DogFile.My.Resources.Resources.back
		Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
		Me.ClientSize = New System.Drawing.Size(444, 474)
		Me.Controls.Add(Me.OKButton)
		Me.Controls.Add(Me.optinMsgLabel)
		Me.Controls.Add(Me.WebBrowser1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "OptinForm"
		Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Get License Key"
		Me.TopMost = True
		Me.ResumeLayout(False)

	End Sub
    Friend WithEvents WebBrowser1 As System.Windows.Forms.WebBrowser
    Friend WithEvents optinMsgLabel As System.Windows.Forms.Label
    Friend WithEvents OKButton As System.Windows.Forms.Button
End Class
