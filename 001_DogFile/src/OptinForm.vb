''' <summary>
''' Opens the web page whose address RegistrationDialog holds, takes its height from
''' RegistrationDialog, places its label, OK button and browser relative to that height, and closes
''' when OK is clicked.
''' </summary>
Public Class OptinForm

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The WebBrowser loads pages asynchronously, so the page keeps loading while the layout
        ' below runs.
        WebBrowser1.Navigate(RegistrationDialog.OptURL)

        ' Layout follows the form height. For example, 474 gives label 304, button 377, browser
        ' 274.
        Height = RegistrationDialog.OptHeight
        optinMsgLabel.Location = New Point(12, Height - 170)
        OKButton.Location = New Point(174, optinMsgLabel.Location.Y + 73)
        WebBrowser1.Height = Height - 200

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub
End Class
