Public Class RegistrationDialog

    Public RegCode As String 'Registration code from the configuration file - passed in on call
    Public ShowOpt As Boolean 'Show the link to the license key form - passed in on call
    Public OptMsg As String 'Text of the license key link - passed in on call
    Public OptURL As String 'Page shown by OptinForm - passed in on call
    Public OptHeight As String 'Height of OptinForm - passed in on call

    Private Sub RegistrationDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RegCodeTextBox.Text = ""
        OptLinkLabel.Text = OptMsg
        OptLinkLabel.Visible = ShowOpt
        RegCodeTextBox.Focus()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the code from the configuration file registers; an empty entry never matches.
        If RegCodeTextBox.Text <> "" And RegCodeTextBox.Text = RegCode Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Else
            Beep()
            MsgBox("ERROR - The Registration Code Is Not Valid", MsgBoxStyle.Critical, "Registration Error")
            Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OptLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles OptLinkLabel.LinkClicked
        OptinForm.ShowDialog()
    End Sub

End Class
