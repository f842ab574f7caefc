' Runs the training-record screen of the main form, switches between its panels, and adds,
' selects, deletes and re-pictures dogs. Training records live in DogTrainArray as pipe-joined
' strings and are edited three at a time. TrainRecordLocation sits just past the third shown slot:
' UpdateTrainingRecords copies the three slots back, WriteDataFile saves them, and
' GetTrainingRecords reloads from the location. Paging, printing, removing a slot, adding a dog
' and switching dogs all run that save first. So does the training panel's VisibleChanged handler,
' which fires when a navigation button hides the panel. The print handler turns the whole array
' into a paged PDF and shows it in a viewer form.
Imports System.IO
Imports DogFile.clsPDFCreator
Imports Microsoft.Win32

Partial Public Class MainForm

    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Copies the three on-screen training slots back into DogTrainArray as
    ''' "date|session|commands|notes" strings. TrainRecordLocation must be at least 3, because the
    ''' slots are written at location minus 3, 2 and 1. With location 6 they land at indices 3, 4
    ''' and 5. Only the array changes, so callers follow this with WriteDataFile to persist it.
    ''' </summary>
    Private Sub UpdateTrainingRecords()

        Dim TrainSession1comment, TrainSession2comment, TrainSession3comment, Command1comment, Command2comment, Command3comment, Notes1comment, Notes2comment, Notes3comment As String

        ' An empty box is stored as "~" so no field between pipes is empty. The print code tests
        ' for "~" to leave the session and commands blank and to print "None" for notes. Non-empty
        ' text passes through StripLineFeeds before joining.
        If TrainSessionTextBox1.Text = "" Then
            TrainSession1comment = "~"
        Else
            TrainSession1comment = StripLineFeeds(TrainSessionTextBox1.Text)
        End If
        If TrainCommandsTextBox1.Text = "" Then
            Command1comment = "~"
        Else
            Command1comment = StripLineFeeds(TrainCommandsTextBox1.Text)
        End If
        If TrainNotesTextBox1.Text = "" Then
            Notes1comment = "~"
        Else
            Notes1comment = StripLineFeeds(TrainNotesTextBox1.Text)
        End If

        If TrainSessionTextBox2.Text = "" Then
            TrainSession2comment = "~"
        Else
            TrainSession2comment = StripLineFeeds(TrainSessionTextBox2.Text)
        End If
        If TrainCommandsTextBox2.Text = "" Then
            Command2comment = "~"
        Else
            Command2comment = StripLineFeeds(TrainCommandsTextBox2.Text)
        End If
        If TrainNotesTextBox2.Text = "" Then
            Notes2comment = "~"
        Else
            Notes2comment = StripLineFeeds(TrainNotesTextBox2.Text)
        End If

        If TrainSessionTextBox3.Text = "" Then
            TrainSession3comment = "~"
        Else
            TrainSession3comment = StripLineFeeds(TrainSessionTextBox3.Text)
        End If
        If TrainCommandsTextBox3.Text = "" Then
            Command3comment = "~"
        Else
            Command3comment = StripLineFeeds(TrainCommandsTextBox3.Text)
        End If
        If TrainNotesTextBox3.Text = "" Then
            Notes3comment = "~"
        Else
            Notes3comment = StripLineFeeds(TrainNotesTextBox3.Text)
        End If

        ' The date is turned to text with CStr. The field order date, session, commands, notes is
        ' the order the print code reads back at indices 1 to 4.
        DogTrainArray(TrainRecordLocation - 3) = CStr(TrainDateTimePicker1.Value) & "|" & TrainSession1comment & "|" & Command1comment & "|" & Notes1comment
        DogTrainArray(TrainRecordLocation - 2) = CStr(TrainDateTimePicker2.Value) & "|" & TrainSession2comment & "|" & Command2comment & "|" & Notes2comment
        DogTrainArray(TrainRecordLocation - 1) = CStr(TrainDateTimePicker3.Value) & "|" & TrainSession3comment & "|" & Command3comment & "|" & Notes3comment
    End Sub

    ''' <summary>
    ''' Saves the shown page and loads the next one. The save must come first, while the location
    ''' still points just past the shown slots.
    ''' </summary>
    Private Sub TrainNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainNextButton.Click
        UpdateTrainingRecords()
        WriteDataFile(CurrentDog)
        GetTrainingRecords()
        DisplayTrainRecordsStatusline()
    End Sub

    Private Sub TrainPrevButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainPrevButton.Click
        Dim Goback As Integer = 0
        ' The save happens before the location moves back, because UpdateTrainingRecords writes
        ' relative to the current location.
        UpdateTrainingRecords()
        WriteDataFile(CurrentDog)
        ' Both branches step back six slots when the location is a multiple of three. For 9, Goback = 3
        ' and 9 - (3 + 3) = 3. For 12, Goback = 0 and 12 - 6 = 6. GetTrainingRecords then loads from
        ' the new location, which is the same call Next makes without moving it.
        Goback = TrainRecordLocation Mod 6
        If Goback Then
            TrainRecordLocation = TrainRecordLocation - (Goback + 3)
        Else
            TrainRecordLocation = TrainRecordLocation - 6 - Goback
        End If
        GetTrainingRecords()
        DisplayTrainRecordsStatusline()
    End Sub

    ''' <summary>
    ''' Blanks the first slot instead of removing an array entry. Its three boxes are emptied before
    ''' UpdateTrainingRecords, which then stores the slot as "~" fields with the picker's date, and
    ''' the file is written. The location is reset to 0 only after that write, since the update
    ''' indexes by location. GetTrainingRecords then reloads from the start, the same reset used
    ''' when a dog is selected.
    ''' </summary>
    Private Sub TrainRemoveButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainRemoveButton1.Click
        Dim result As DialogResult = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            TrainSessionTextBox1.Text = ""
            TrainCommandsTextBox1.Text = ""
            TrainNotesTextBox1.Text = ""
            UpdateTrainingRecords()
            WriteDataFile(CurrentDog)
            TrainRecordLocation = 0
            GetTrainingRecords()
            DisplayTrainRecordsStatusline()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the first remove button, applied to the second slot.
    ''' </summary>
    Private Sub TrainRemoveButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainRemoveButton2.Click
        Dim result As DialogResult = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            TrainSessionTextBox2.Text = ""
            TrainCommandsTextBox2.Text = ""
            TrainNotesTextBox2.Text = ""
            UpdateTrainingRecords()
            WriteDataFile(CurrentDog)
            TrainRecordLocation = 0
            GetTrainingRecords()
            DisplayTrainRecordsStatusline()
        End If

    End Sub

    ''' <summary>
    ''' Same steps as the first remove button, applied to the third slot.
    ''' </summary>
    Private Sub TrainRemoveButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainRemoveButton3.Click
        Dim result As DialogResult = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If result = DialogResult.Yes Then
            TrainSessionTextBox3.Text = ""
            TrainCommandsTextBox3.Text = ""
            TrainNotesTextBox3.Text = ""
            UpdateTrainingRecords()
            WriteDataFile(CurrentDog)
            TrainRecordLocation = 0
            GetTrainingRecords()
            DisplayTrainRecordsStatusline()
        End If

    End Sub

    ''' <summary>
    ''' Runs when the panel is shown and when it is hidden, so each navigation button that hides it
    ''' also saves the training slots. The CurrentDog check skips the save before any dog is loaded.
    ''' </summary>
    Private Sub TrainPanel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrainPanel.VisibleChanged
        If CurrentDog <> "" Then
            UpdateTrainingRecords()
            WriteDataFile(CurrentDog)
        End If
    End Sub

    ''' <summary>
    ''' Shows the 1-based range of the visible slots. The first number is location minus 2 and the
    ''' last is the smaller of location and count. Location 6 with count 10 gives "4 to 6 of 10",
    ''' and location 9 with count 7 gives "7 to 7 of 7". A count of zero clears the label.
    ''' </summary>
    Private Sub DisplayTrainRecordsStatusline()

        Dim MIN As Integer = 0

        If TrainRecordCount < TrainRecordLocation Then
            MIN = TrainRecordCount
        Else
            MIN = TrainRecordLocation
        End If

        If TrainRecordCount Then
            RecordCountLabel.Text = "Training Record(s) " & TrainRecordLocation - 2 & " to " & MIN & " of " & TrainRecordCount
        Else
            RecordCountLabel.Text = ""
        End If

    End Sub

    ''' <summary>
    ''' Builds an A4 portrait PDF of every training record, seven per page, and saves it beside the
    ''' executable as DogTrainingReport.pdf before showing it in PDFForm. The shown slots are saved
    ''' first so edits on screen reach DogTrainArray before the loop reads indices 0 to count minus
    ''' 1.
    ''' </summary>
    Private Sub TrainPrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainPrintButton.Click

        If TrainRecordCount > 0 Then

            Dim PDFFileName, FilePath As String
            Dim r, c As Integer
            Dim y As Double
            Dim rec() As Object
            Dim pdf As New clsPDFCreator

            FilePath = System.Windows.Forms.Application.StartupPath

            With pdf
                UpdateTrainingRecords()
                WriteDataFile(CurrentDog)
                ' Replace applies only to the literal file name, swapping its backslash for the
                ' platform separator before it is appended to the start-up path.
                PDFFileName = FilePath & "\DogTrainingReport.pdf".Replace("\"c, IO.Path.DirectorySeparatorChar)
                .Title = "Doggie Details"
                .ScaleMode = clsPDFCreator.pdfScaleMode.pdfCentimeter
                .PaperSize = pdfPaperSize.pdfA4
                .Margin = 0
                .Orientation = pdfPageOrientation.pdfPortrait
                .EncodeASCII85 = True
                .InitPDFFile(PDFFileName)
                ' A failure loading a font or the logo bitmap is reported in a message box, and
                ' the drawing below still runs.
                Try
                    'Load Fonts 
                    .LoadFont("Fnt1", "Courier New", pdfFontStyle.pdfNormal)
                    .LoadFont("Fnt2", "Arial", pdfFontStyle.pdfItalic)
                    .LoadFont("Fnt3", "Courier New", pdfFontStyle.pdfNormal)
                    .LoadFont("Fnt4", "Times New Roman", pdfFontStyle.pdfNormal)
                    .LoadFontStandard("Fnt5", "Times New Roman", pdfFontStyle.pdfBold)
                    .LoadFontStandard("Fnt6", "Times New Roman", pdfFontStyle.pdfBoldItalic)
                    .LoadImgFromBMPFile("Img1", PrintLogoFilename, pdfColorSpace.pdfRGB)
                Catch ex As Exception
                    MsgBox("PDF File Creation Error: " & ex.Message, MsgBoxStyle.Critical, "PDF Creation Error")
                End Try

                ' Layout is in centimetres with y rising up the page. Each record uses 3.5 cm (1.2
                ' + 0.6 + 0.5 + 0.6 + 0.6), or 3.0 cm when commands are "~" because the 0.5 step
                ' is skipped. Seven full records starting from 27 end at 27 - 24.5 = 2.5, above
                ' the page number drawn at y = 1.
                r = 1 'records printed for page
                c = 1 'page count
                y = 26 'starting y axis position
                y = 27
                For X = 0 To TrainRecordCount - 1 'each record
                    ' The header, the rule and the page number are drawn once per page, on that
                    ' page's first record.
                    If r = 1 Then
                        .BeginPage()
                        .DrawImg("Img1", 1, 28.3, 3, 0.6)
                        .SetColorFill(RGB(139, 69, 19))
                        .DrawText(7.5, 27.8, "Dog Training Sheet", "Fnt5", 16, pdfTextAlign.pdfCenter, 0)
                        .SetColorFill(RGB(0, 0, 0))
                        .DrawText(19.5, 27.8, Date.Today, "Fnt4", 14, pdfTextAlign.pdfAlignRight, 0)
                        .SetLineCap(0)
                        .SetLineWidth(0.05)
                        .SetColorStroke(RGB(205, 133, 63))
                        .MoveTo(1, 27.5)
                        .LineTo(20, 27.5, pdfPathOptions.Stroked)
                        .SetColorFill(RGB(139, 69, 19))
                        .DrawText(1, 26.6, "Dog Training Details", "Fnt5", 12, pdfTextAlign.pdfCenter, 0)
                        .SetColorFill(RGB(0, 0, 0))
                        .SetColorStroke(RGB(205, 133, 63))
                        .SetLineWidth(0.02)
                        .DrawText(9.4, 1, "Page " & c, "Fnt6", 16, pdfTextAlign.pdfCenter, 0)
                    End If

                    ' Fields are read at indices 1 to 4, date to notes, matching the order
                    ' UpdateTrainingRecords joined them. A "~" session is simply not drawn.
                    rec = Parse(DogTrainArray(X), "|")
                    y = y - 1.2
                    .Rectangle(1, y - 2, 19, 2.5, pdfPathOptions.Stroked, 0)
                    .DrawText(1.1, y, "Date: ", "Fnt6", 12, pdfTextAlign.pdfAlignLeft, 0)
                    .DrawText(2.4, y, rec(1), "Fnt1", 12, pdfTextAlign.pdfAlignLeft, 0)
                    .DrawText(5.2, y, "Session Time: ", "Fnt6", 12, pdfTextAlign.pdfAlignLeft, 0)
                    If rec(2) <> "~" Then .DrawText(7.8, y, rec(2), "Fnt1", 12, pdfTextAlign.pdfAlignLeft, 0)
                    y = y - 0.6
                    .DrawText(1.1, y, "Commands Covered: ", "Fnt6", 12, pdfTextAlign.pdfAlignLeft, 0)
                    If rec(3) <> "~" Then
                        ' Commands longer than 69 characters wrap to two lines at the last space
                        ' within the first 69. InStrRev gives a 1-based position that is used as
                        ' the first part's length, so the space ends the first line. For a
                        ' 100-character text whose last such space is at 60, the lines are 60 and
                        ' 40 characters. With no space the cut falls at 69, and a second part over
                        ' 69 characters is cut to 69.
                        If rec(3).length > 69 Then
                            Dim space As Integer = InStrRev(rec(3), " ", 69)
                            If space = 0 Then
                                space = 69
                            End If
                            Dim p1 As String = rec(3).Substring(0, space)
                            Dim p2 As String = rec(3).Substring(space)
                            .DrawText(5.2, y, p1, "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                            y = y - 0.5
                            If p2.Length <= 69 Then
                                .DrawText(5.2, y, p2, "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                            Else
                                .DrawText(5.2, y, p2.Substring(0, 69), "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                            End If
                        Else
                            .DrawText(5.2, y, rec(3), "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                            y = y - 0.5
                        End If
                    End If

                    ' Notes are drawn on a single line with no wrapping.
                    y = y - 0.6
                    .DrawText(1.1, y, "Notes: ", "Fnt6", 12, pdfTextAlign.pdfAlignLeft, 0)
                    If rec(4) <> "~" Then
                        .DrawText(5.2, y, rec(4), "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                    Else
                        .DrawText(5.2, y, "None", "Fnt1", 10, pdfTextAlign.pdfAlignLeft, 0)
                    End If
                    y = y - 0.6

                    ' After the seventh record the page is ended and r, the page count and y are
                    ' reset. The next record then opens a new page with its header.
                    If r = 7 Then
                        .EndPage()
                        r = 1
                        c = c + 1
                        y = 27
                    Else
                        r = r + 1
                    End If

                Next X

                .EndPage()
                .ClosePDFFile()

            End With

            Try
                ' The finished file is loaded into PDFForm's viewer control and shown modally. A
                ' load failure is reported in a message box instead.
                PDFForm.AxAcroPDF1.LoadFile(PDFFileName)
                PDFForm.ShowDialog()
            Catch ex As Exception
                MsgBox("PDF Load Error: " & ex.Message, MsgBoxStyle.Critical, "Print Error")
            End Try

        Else

            MsgBox("There are no Dog Training Records to Print.", MsgBoxStyle.Information, "Information")

        End If

    End Sub

    ''' <summary>
    ''' Each navigation button hides the other panels and brings one panel to the front. Hiding the
    ''' training panel raises its VisibleChanged handler, which saves the training slots for the
    ''' current dog.
    ''' </summary>
    Private Sub HomeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HomeButton.Click

        NotesPanel.SendToBack()
        NotesPanel.Visible = False

        MedPanel.SendToBack()
        MedPanel.Visible = False

        TrainPanel.SendToBack()
        TrainPanel.Visible = False

        DetailsPanel.Visible = False
        DetailsPanel.SendToBack()

        StartPanel.BringToFront()
        StartPanel.Visible = True

    End Sub

    Private Sub DetailsButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DetailsButton.Click

        NotesPanel.SendToBack()
        NotesPanel.Visible = False

        MedPanel.SendToBack()
        MedPanel.Visible = False

        TrainPanel.SendToBack()
        TrainPanel.Visible = False

        StartPanel.SendToBack()
        StartPanel.Visible = False

        DetailsPanel.Visible = True
        DetailsPanel.BringToFront()

    End Sub

    Private Sub MedButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedButton.Click

        NotesPanel.SendToBack()
        NotesPanel.Visible = False

        StartPanel.SendToBack()
        StartPanel.Visible = False

        TrainPanel.SendToBack()
        TrainPanel.Visible = False

        DetailsPanel.Visible = False
        DetailsPanel.SendToBack()

        ' The Med and Train buttons refresh their record status line before their panel is shown.
        DisplayMedRecordsStatusline()

        MedPanel.BringToFront()
        MedPanel.Visible = True

    End Sub

    Private Sub TrainButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainButton.Click

        NotesPanel.SendToBack()
        NotesPanel.Visible = False

        MedPanel.SendToBack()
        MedPanel.Visible = False

        StartPanel.SendToBack()
        StartPanel.Visible = False

        DetailsPanel.Visible = False
        DetailsPanel.SendToBack()

        DisplayTrainRecordsStatusline()

        TrainPanel.BringToFront()
        TrainPanel.Visible = True

    End Sub

    Private Sub NotesButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotesButton.Click

        MedPanel.SendToBack()
        MedPanel.Visible = False

        TrainPanel.SendToBack()
        TrainPanel.Visible = False

        StartPanel.SendToBack()
        StartPanel.Visible = False

        DetailsPanel.Visible = False
        DetailsPanel.SendToBack()

        NotesPanel.BringToFront()
        NotesPanel.Visible = True

    End Sub

    ''' <summary>
    ''' Each About label takes the configured value and falls back to its Default counterpart when
    ''' that value is empty. ProgramName is passed on with no fallback.
    ''' </summary>
    Private Sub AboutButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AboutButton.Click

        If AboutProgramName <> "" Then
            AboutBox.AboutProgramNameLabel.Text = AboutProgramName
        Else
            AboutBox.AboutProgramNameLabel.Text = DefaultAboutProgramName
        End If
        If Author <> "" Then
            AboutBox.AboutAuthorLabel.Text = Author
        Else
            AboutBox.AboutAuthorLabel.Text = DefaultAuthor
        End If
        If Copyright <> "" Then
            AboutBox.AboutCopyRightLabel.Text = Copyright
        Else
            AboutBox.AboutCopyRightLabel.Text = DefaultCopyright
        End If

        If AuthorURLAnchorText <> "" Then
            AboutBox.AboutLinkLabel.Text = AuthorURLAnchorText
        Else
            AboutBox.AboutLinkLabel.Text = DefaultAuthorURLAnchorText
        End If

        If AuthorURL <> "" Then
            AboutBox.AuthorURL = AuthorURL
        Else
            AboutBox.AuthorURL = DefaultAuthorURL
        End If

        AboutBox.ProgramName = ProgramName

        AboutBox.ShowDialog()

    End Sub

    ''' <summary>
    ''' The application exits only after a Yes answer.
    ''' </summary>
    Private Sub ExitButton_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitButton.Click
        Dim result As DialogResult = MessageBox.Show("Do you wish to exit the program?", "Confirm Program Exit", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If result = DialogResult.Yes Then
            System.Windows.Forms.Application.Exit()
        End If
    End Sub

    ''' <summary>
    ''' A dog is added only when the dialog returns OK, reports no AddError and has a non-empty
    ''' name.
    ''' </summary>
    Private Sub AddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddButton.Click
        If AddDogDialog.ShowDialog() = DialogResult.OK Then
            If AddDogDialog.AddError = False Then
                If AddDogDialog.NameTextBox.Text <> "" Then
                    ' The outgoing dog's screen contents are saved first, as on selecting a dog.
                    If CurrentDog <> "" Then
                        UpdateDetailRecord()
                        UpdateMedicalRecords()
                        UpdateTrainingRecords()
                        WriteDataFile(CurrentDog)
                    End If
                    CurrentDog = AddDogDialog.NameTextBox.Text
                    ' Only the file name of the chosen picture is kept and loaded from ImagePath,
                    ' so the picture must be in that folder.
                    If AddDogDialog.PicFileTextBox.Text <> "" Then
                        DogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(ImagePath & System.IO.Path.GetFileName(AddDogDialog.PicFileTextBox.Text))
                        DDogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(ImagePath & System.IO.Path.GetFileName(AddDogDialog.PicFileTextBox.Text))
                    Else
                        ' With no picture, the text box is set to "None", so the index entry
                        ' written below reads "name|None". That is the value the selection handler
                        ' checks before showing the not-available image.
                        AddDogDialog.PicFileTextBox.Text = "None"
                        DogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(NotAvailPicFilename)
                        DDogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(NotAvailPicFilename)
                    End If

                    AppendIndexFile(CurrentDog & "|" & System.IO.Path.GetFileName(AddDogDialog.PicFileTextBox.Text))
                    CreateNewDataFile(CurrentDog)

                    ' Counts and locations are zeroed before the new file is read so the Get
                    ' routines start from the first record.
                    MedRecordLocation = 0
                    MedRecordCount = 0
                    TrainRecordLocation = 0
                    TrainRecordCount = 0

                    ReadDataFile(CurrentDog)
                    GetDetailRecord()
                    GetMedicalRecords()
                    GetTrainingRecords()

                    ' The new name is added to the combo and also shown as its text.
                    DogSelectComboBox.Items.Add(CurrentDog)
                    DogSelectComboBox.Text = CurrentDog

                    DogNameDisplayLabel.Text = CurrentDog

                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' AdURL is opened through the shell, and a failure to start it is reported in a message box.
    ''' </summary>
    Private Sub CompanyLinkLabel_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles CompanyLinkLabel.LinkClicked
        Try
            System.Diagnostics.Process.Start(AdURL, "")
        Catch ex As Exception
            MsgBox("Unable to Open Browser Error: " & ex.Message, MsgBoxStyle.Critical, "Browser Error")
        End Try
    End Sub

    ''' <summary>
    ''' The label updates at once. Inside the Try, the outgoing dog's screen contents are saved to
    ''' its file while CurrentDog still names it, and then the new dog is loaded from a zeroed
    ''' position.
    ''' </summary>
    Private Sub DogSelectComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DogSelectComboBox.SelectedIndexChanged

        DogNameDisplayLabel.Text = DogSelectComboBox.SelectedItem

        Try
            If CurrentDog <> "" Then
                UpdateDetailRecord()
                UpdateMedicalRecords()
                UpdateTrainingRecords()
                WriteDataFile(CurrentDog)
            End If

            ' CurrentDog changes only after the save above, because WriteDataFile(CurrentDog) must
            ' target the outgoing dog's file.
            CurrentDog = DogSelectComboBox.SelectedItem

            MedRecordLocation = 0
            MedRecordCount = 0
            TrainRecordLocation = 0
            TrainRecordCount = 0

            ReadDataFile(CurrentDog)
            GetDetailRecord()
            GetMedicalRecords()
            GetTrainingRecords()

            ' "None" is the picture entry stored for a dog added without a picture, and it selects
            ' the not-available image.
            If GetCurrentDogPicture(CurrentDog) <> "None" Then
                DogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(ImagePath & GetCurrentDogPicture(CurrentDog))
                DDogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(ImagePath & GetCurrentDogPicture(CurrentDog))
            Else
                DogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(NotAvailPicFilename)
                DDogPictureBox.BackgroundImage = System.Drawing.Image.FromFile(NotAvailPicFilename)
            End If

            ' The per-dog buttons are enabled only when every step above succeeds. Any exception
            ' skips this call and is shown in a message box.
            EnableButtons()

        Catch ex As Exception
            MsgBox("Dog Selection Error: " & ex.Message, MsgBoxStyle.Critical, "Index Error")
        End Try

        MainPanel.Focus()

    End Sub

    ''' <summary>
    ''' Deletion, like a picture change, acts on the combo's selected item.
    ''' </summary>
    Private Sub DeleteButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteButton.Click

        DeleteDogFile(DogSelectComboBox.SelectedItem)

    End Sub

    ''' <summary>
    ''' Turns off the buttons that need a selected dog.
    ''' </summary>
    Private Sub DisableButtons()
        DetailsButton.Enabled = False
        MedButton.Enabled = False
        TrainButton.Enabled = False
        NotesButton.Enabled = False
        DeleteButton.Enabled = False
        ChangePictureButton.Enabled = False
    End Sub

    ''' <summary>
    ''' Turns those buttons back on and resets the D panels: DPanel is shown, DPanel2 is hidden,
    ''' DButton1 is disabled and DButton2 is enabled.
    ''' </summary>
    Private Sub EnableButtons()
        DetailsButton.Enabled = True
        MedButton.Enabled = True
        TrainButton.Enabled = True
        NotesButton.Enabled = True
        DeleteButton.Enabled = True
        ChangePictureButton.Enabled = True
        DPanel.BringToFront()
        DPanel.Visible = True
        DPanel2.SendToBack()
        DPanel2.Visible = False
        DButton1.Enabled = False
        DButton2.Enabled = True
    End Sub

    Private Sub ChangePictureButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangePictureButton.Click
        ChangePicture(DogSelectComboBox.SelectedItem)
    End Sub

End Class
