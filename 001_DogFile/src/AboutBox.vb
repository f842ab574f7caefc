Public NotInheritable Class AboutBox

    Public ProgramName As String 'Allows different programs to be used - passed in on call
    Public AuthorURL As String 'Allows different URL to be used - passed in on call

    Private Sub AboutBox1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Set ProgramName before showing; Load replaces the designer title.
        Me.Text = ProgramName

    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub AboutLinkLabel_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles AboutLinkLabel.LinkClicked
        'Open browser if link clicked
        Try
            ' Opens AuthorURL, not the label's text; any failure, including an unset address,
            ' shows the message instead.
            Process.Start(AuthorURL, "")
        Catch ex As Exception
            MessageBox.Show("ERROR - Unable to load browser.")
        End Try
    End Sub

End Class
