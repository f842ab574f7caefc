Imports System.IO

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

    'Global Variables

#End Region

    Private Sub MedRemoveButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedRemoveButton2.Click

        Dim SelectedButton As New DialogResult
        SelectedButton = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If SelectedButton = DialogResult.Yes Then
            ' The row is blanked before UpdateMedicalRecords and WriteDataFile run, so the saved
            ' data is taken after the row is cleared.
            MedVetTextBox2.Text = ""
            MedDetailsTextBox2.Text = ""
            MedMedicationsTextBox2.Text = ""

            'Update the Medical Records Array & Write the Data File to Save the Changes
            UpdateMedicalRecords()
            WriteDataFile(CurrentDog)

            'Display the Current Status of Medical Records
            MedRecordLocation = 0
            GetMedicalRecords()
            DisplayMedRecordsStatusline()

        End If

    End Sub

    Private Sub MedRemoveButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedRemoveButton3.Click

        Dim SelectedButton As New DialogResult
        SelectedButton = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If SelectedButton = DialogResult.Yes Then
            MedVetTextBox3.Text = ""
            MedDetailsTextBox3.Text = ""
            MedMedicationsTextBox3.Text = ""

            'Update the Medical Records Array & Write the Data File to Save the Changes
            UpdateMedicalRecords()
            WriteDataFile(CurrentDog)

            'Display the Current Status of Medical Records
            MedRecordLocation = 0
            GetMedicalRecords()
            DisplayMedRecordsStatusline()

        End If

    End Sub

    ''' <summary>
    ''' VisibleChanged fires when the panel is both shown and hidden, so the save runs on each
    ''' switch. An empty CurrentDog means no dog is loaded and there is nothing to save.
    ''' </summary>
    Private Sub MedPanel_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MedPanel.VisibleChanged

        'Ensure All Medical Records Are Saved to Array & Data File
        If Not CurrentDog = "" Then
            UpdateMedicalRecords()
            WriteDataFile(CurrentDog)
        End If

    End Sub

    Private Sub DisplayMedRecordsStatusline()

        Dim DisplayHighRange As Integer = 0

        ' Caps the upper bound at the record count so a part-filled last page does not overstate
        ' it.
        If MedRecordCount < MedRecordLocation Then
            DisplayHighRange = MedRecordCount
        Else
            DisplayHighRange = MedRecordLocation
        End If

        'Display the Current Status of Medical Records
        If Not MedRecordCount = 0 Then
            ' MedRecordLocation is one past the last shown record. With MedRecordLocation 6 and
            ' MedRecordCount 5, this reads "Medical Record(s) 4 to 5 of 5".
            MedRecordCountLabel.Text = "Medical Record(s) " & MedRecordLocation - 2 & " to " & DisplayHighRange & " of " & MedRecordCount
        Else
            MedRecordCountLabel.Text = ""
        End If

    End Sub

    Private Sub MedPrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedPrintButton.Click

        If MedRecordCount > 0 Then

            'Start Up Variables
            Dim pdf As New clsPDFCreator

            'Get Start Up & PDF File Locations
            Dim StartupPath As String = Application.StartupPath
            ' A fixed name in the start-up folder, so each print overwrites the previous report.
            Dim PDFFileName As String = StartupPath & "\DogMedicalReport.pdf".Replace("\"c, IO.Path.DirectorySeparatorChar)

            'Update the Medical Records Array & Write the Data File to Save the Changes
            UpdateMedicalRecords()
            WriteDataFile(CurrentDog)

            ' Initialize PDF File
            With pdf
                .Title = "Doggie Details"
                ' Coordinates are in centimetres with y rising up the A4 page (29.7 cm tall), so
                ' 28.3 is near the top and 1 is near the bottom.
                .ScaleMode = clsPDFCreator.pdfScaleMode.pdfCentimeter    'Set the Measurements to Metric
                .PaperSize = clsPDFCreator.pdfPaperSize.pdfA4            'Use A4 Paper Size
                .Margin = 0                                              'Set Page Margin
                .Orientation = clsPDFCreator.pdfPageOrientation.pdfPortrait

                .EncodeASCII85 = True                                    'Encode Contents

                'Initialize a new File
                .InitPDFFile(PDFFileName)

                'Load Fonts
                Try
                    .LoadFont("Fnt1", "Courier New", clsPDFCreator.pdfFontStyle.pdfNormal)
                    .LoadFont("Fnt2", "Arial", clsPDFCreator.pdfFontStyle.pdfItalic)
                    .LoadFont("Fnt3", "Courier New", clsPDFCreator.pdfFontStyle.pdfNormal)
                    .LoadFont("Fnt4", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfNormal)
                    .LoadFontStandard("Fnt5", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfBold)
                    .LoadFontStandard("Fnt6", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfBoldItalic)

                    ' A failed font or logo load only shows a message; the report is still built
                    ' and shown.
                    .LoadImgFromBMPFile("Img1", PrintLogoFilename, clsPDFCreator.pdfColorSpace.pdfRGB)

                Catch ex As Exception
                    MsgBox("PDF File Creation Error: " & ex.Message, MsgBoxStyle.Critical, Title:="PDF Creation Error")
                End Try

                'Defining Local Variables
                Dim LineCount As Integer = 1
                Dim PageCount As Integer = 1
                Dim LineLocation As Double = 27.0
                Dim MedRecordDetails() As Object
                Dim MedRecordDetails2 As String
                Dim MedRecordDetails3 As String
                Dim IntEOL As Integer

                'Print the Medical Records, With the Logo & Title at the Top of Each Page
                For RecordCount = 0 To (MedRecordCount - 1) Step 1

                    If LineCount = 1 Then               'Print a New Header if a New Page is to be Started
                        .BeginPage()
                        .DrawImg("Img1", 1, 28.3, 3, 0.6)

                        .SetColorFill(RGB(139, 69, 19))
                        .DrawText(7.5, 27.8, "Dog Medical Records", "Fnt5", 16, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
                        .SetColorFill(RGB(0, 0, 0))

                        .DrawText(19.5, 27.8, Date.Today, "Fnt4", 14, clsPDFCreator.pdfTextAlign.pdfAlignRight, 0)

                        .SetLineCap(0)
                        .SetLineWidth(0.05)
                        .SetColorStroke(RGB(205, 133, 63))
                        .MoveTo(1, 27.5)
                        .LineTo(20, 27.5, clsPDFCreator.pdfPathOptions.Stroked)

                        .SetColorFill(RGB(139, 69, 19))
                        .DrawText(1, 26.6, "Dog Medical Details", "Fnt5", 12, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
                        .SetColorFill(RGB(0, 0, 0))
                        .SetColorStroke(RGB(205, 133, 63))
                        .SetLineWidth(0.02)

                        ' The page number is drawn with the header, so every page gets one.
                        .DrawText(9.4, 1, "Page " & PageCount, "Fnt6", 16, clsPDFCreator.pdfTextAlign.pdfCenter, 0)

                    End If

                    'Break out the Record into MedRecordDetails
                    MedRecordDetails = Parse(DogMedArray(RecordCount), "|")

                    ' Each record uses 1.2 + 0.6 + 0.6 + 0.6 cm, plus 0.5 cm when it has details,
                    ' which is 3.5 cm at most. Seven records starting at 27 put the last box
                    ' between 2.8 and 5.3 cm, clear of the page number at y = 1.
                    LineLocation -= 1.2

                    'Print the Outline Box for the Medical Entry/Record
                    .Rectangle(1, LineLocation - 2, 19, 2.5, clsPDFCreator.pdfPathOptions.Stroked, 0)

                    'Print the Date of the Record
                    .DrawText(1.1, LineLocation, "Date: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                    .DrawText(2.4, LineLocation, MedRecordDetails(1), "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                    .DrawText(5.2, LineLocation, "Veterinarian: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

                    'Print the Veterinarian Name
                    If Not MedRecordDetails(2) = "~" Then
                        .DrawText(7.8, LineLocation, MedRecordDetails(2), "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                    End If

                    LineLocation -= 0.6

                    .DrawText(1.1, LineLocation, "Details: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

                    'Print the Detailed Notes
                    If Not MedRecordDetails(3) = "~" Then
                        ' Courier New is monospaced, so 69 characters at 10 points fill the line
                        ' from x = 5.2. Details are printed on at most two lines, and anything
                        ' past the second 69 characters is not printed.
                        If MedRecordDetails(3).length > 69 Then

                            'Find a Detailed Note Sub String So It Fits on One Line 
                            IntEOL = InStrRev(MedRecordDetails(3), " ", 69)
                            If IntEOL = 0 Then
                                IntEOL = 69
                            End If

                            MedRecordDetails2 = MedRecordDetails(3).Substring(0, IntEOL)
                            MedRecordDetails3 = MedRecordDetails(3).Substring(IntEOL)

                            .DrawText(5.2, LineLocation, MedRecordDetails2, "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

                            LineLocation -= 0.5

                            'Print the Remainder of Detailed Notes
                            If MedRecordDetails3.length <= 69 Then
                                .DrawText(5.2, LineLocation, MedRecordDetails3, "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                            Else
                                .DrawText(5.2, LineLocation, MedRecordDetails3.Substring(0, 69), "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                            End If
                        Else
                            .DrawText(5.2, LineLocation, MedRecordDetails(3), "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                            LineLocation -= 0.5
                        End If

                    End If

                    LineLocation -= 0.6

                    'Print the Medications Used
                    .DrawText(1.1, LineLocation, "Medications: ", "Fnt6", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

                    If Not MedRecordDetails(4) = "~" Then
                        .DrawText(5.2, LineLocation, MedRecordDetails(4), "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                    Else
                        ' An empty medications field is printed as "None" rather than left blank.
                        .DrawText(5.2, LineLocation, "None", "Fnt1", 10, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
                    End If

                    LineLocation -= 0.6

                    'Determine If the Next Record Should Be Printed on the Current Page
                    If LineCount = 7 Then
                        .EndPage()
                        LineCount = 1
                        PageCount += 1
                        ' Matches the starting value of LineLocation, so each page lays out the
                        ' same.
                        LineLocation = 27
                    Else
                        LineCount += 1
                    End If
                Next

                .EndPage()
                .ClosePDFFile()

            End With

            'Load the PDF Report into the PDF Form & Display It
            Try
                ' Loads the report into the Acrobat Reader control and shows it modally; a load
                ' failure only shows a message.
                PDFForm.AxAcroPDF1.LoadFile(PDFFileName)
                PDFForm.ShowDialog()
            Catch ex As Exception
                MsgBox("PDF Load Error: " & ex.Message, MsgBoxStyle.Critical, Title:="Print Error")
            End Try

        Else
            MsgBox("There are no Dog Medical Records to Print.", MsgBoxStyle.Information, Title:="Information")
        End If

    End Sub

    ''' <summary>
    ''' Sorts the training records newest first and fills the three rows starting at
    ''' TrainRecordLocation. Callers set TrainRecordLocation first; it is left three higher on
    ''' return.
    ''' </summary>
    Private Sub GetTrainingRecords()

        'Sort the Training Records by Date & Set the Display to the 1st 3 Records
        Dim i As Integer = 0
        ' SortArray has indices 0 to 100, so at most 101 records can be keyed here.
        Dim SortArray(100) As Object
        Dim TrainRecordDetails() As Object

        'Concatenate Year(yyyy) + Month(mm) + Day(dd) For Sorting Purposes
        'This Ensures the TrainArray IS in Fact Sorted By Date
        While i <= (TrainRecordCount - 1)
            SortArray(i) = DogTrainArray(i).Substring(0, 10)
            ' The date is taken as the first ten characters, with day at 0, month at 3 and year at
            ' 6, and rebuilt as yyyymmdd. A fixed-width yyyymmdd key sorts as text in date order,
            ' e.g. "dd/mm/yyyy" becomes "yyyymmdd". 999 - i follows it, so records of one date
            ' sort in reverse of their order here.
            SortArray(i) = SortArray(i).Substring(6, 4) & SortArray(i).Substring(3, 2) & SortArray(i).Substring(0, 2) & Format(999 - i, "000")
            i += 1
        End While

        ' Sorts DogTrainArray by the matching keys over indices 0 to TrainRecordCount - 1, then
        ' reverses that range so the newest record sits at index 0 and records of one date keep
        ' their order, so paging shows each once.
        Array.Sort(SortArray, DogTrainArray, 0, TrainRecordCount)
        Array.Reverse(DogTrainArray, 0, TrainRecordCount)

        'Set the Navigation Buttons to Disabled to Start With
        TrainNextButton.Enabled = False
        TrainPrevButton.Enabled = False

        'Set the Record Textboxes to Blank to Start With
        TrainDateTimePicker1.Value = Date.Today
        TrainCommandsTextBox1.Text = ""
        TrainSessionTextBox1.Text = ""
        TrainNotesTextBox1.Text = ""

        TrainDateTimePicker2.Value = Date.Today
        TrainCommandsTextBox2.Text = ""
        TrainSessionTextBox2.Text = ""
        TrainNotesTextBox2.Text = ""

        TrainDateTimePicker3.Value = Date.Today
        TrainCommandsTextBox3.Text = ""
        TrainSessionTextBox3.Text = ""
        TrainNotesTextBox3.Text = ""

        'Set Record Field Defaults to Enabled
        TrainDateTimePicker1.Enabled = True
        TrainCommandsTextBox1.Enabled = True
        TrainSessionTextBox1.Enabled = True
        TrainNotesTextBox1.Enabled = True
        TrainRemoveButton1.Enabled = True

        TrainDateTimePicker2.Enabled = True
        TrainCommandsTextBox2.Enabled = True
        TrainSessionTextBox2.Enabled = True
        TrainNotesTextBox2.Enabled = True
        TrainRemoveButton2.Enabled = True

        TrainDateTimePicker3.Enabled = True
        TrainCommandsTextBox3.Enabled = True
        TrainSessionTextBox3.Enabled = True
        TrainNotesTextBox3.Enabled = True
        TrainRemoveButton3.Enabled = True

        'Populate the 1st Row with the Next Record
        If Not DogTrainArray(TrainRecordLocation) = "" Then
            TrainRecordDetails = Parse(DogTrainArray(TrainRecordLocation), "|")
            ' Fields 1 to 4 are date, session, commands and notes, in the order
            ' TrainAddButton_Click joins them. The stored date text is converted to the picker's
            ' Date value here.
            TrainDateTimePicker1.Value = TrainRecordDetails(1)
            If Not TrainRecordDetails(2) = "~" Then
                TrainSessionTextBox1.Text = TrainRecordDetails(2)
            Else
                TrainSessionTextBox1.Text = ""
            End If
            If Not TrainRecordDetails(3) = "~" Then
                TrainCommandsTextBox1.Text = TrainRecordDetails(3)
            Else
                TrainCommandsTextBox1.Text = ""
            End If
            If Not TrainRecordDetails(4) = "~" Then
                TrainNotesTextBox1.Text = TrainRecordDetails(4)
            Else
                TrainNotesTextBox1.Text = ""
            End If
        End If

        'Populate the 2nd Row with the Next Record
        TrainRecordLocation += 1
        If Not DogTrainArray(TrainRecordLocation) = "" Then
            TrainRecordDetails = Parse(DogTrainArray(TrainRecordLocation), "|")
            TrainDateTimePicker2.Value = TrainRecordDetails(1)
            If Not TrainRecordDetails(2) = "~" Then
                TrainSessionTextBox2.Text = TrainRecordDetails(2)
            Else
                TrainSessionTextBox2.Text = ""
            End If
            If Not TrainRecordDetails(3) = "~" Then
                TrainCommandsTextBox2.Text = TrainRecordDetails(3)
            Else
                TrainCommandsTextBox2.Text = ""
            End If
            If Not TrainRecordDetails(4) = "~" Then
                TrainNotesTextBox2.Text = TrainRecordDetails(4)
            Else
                TrainNotesTextBox2.Text = ""
            End If
        End If

        'Populate the 3rd Row with the Next Record
        TrainRecordLocation += 1
        If Not DogTrainArray(TrainRecordLocation) = "" Then
            TrainRecordDetails = Parse(DogTrainArray(TrainRecordLocation), "|")
            TrainDateTimePicker3.Value = TrainRecordDetails(1)
            If Not TrainRecordDetails(2) = "~" Then
                TrainSessionTextBox3.Text = TrainRecordDetails(2)
            Else
                TrainSessionTextBox3.Text = ""
            End If
            If Not TrainRecordDetails(3) = "~" Then
                TrainCommandsTextBox3.Text = TrainRecordDetails(3)
            Else
                TrainCommandsTextBox3.Text = ""
            End If
            If Not TrainRecordDetails(4) = "~" Then
                TrainNotesTextBox3.Text = TrainRecordDetails(4)
            Else
                TrainNotesTextBox3.Text = ""
            End If
        End If
        TrainRecordLocation += 1

        'Disable Training Record Fields That Have No Data & Are Not Required
        If TrainSessionTextBox1.Text = "" And TrainCommandsTextBox1.Text = "" And TrainNotesTextBox1.Text = "" Then
            TrainDateTimePicker1.Enabled = False
            TrainSessionTextBox1.Enabled = False
            TrainCommandsTextBox1.Enabled = False
            TrainNotesTextBox1.Enabled = False
            TrainRemoveButton1.Enabled = False
        End If

        If TrainSessionTextBox2.Text = "" And TrainCommandsTextBox2.Text = "" And TrainNotesTextBox2.Text = "" Then
            TrainDateTimePicker2.Enabled = False
            TrainSessionTextBox2.Enabled = False
            TrainCommandsTextBox2.Enabled = False
            TrainNotesTextBox2.Enabled = False
            TrainRemoveButton2.Enabled = False
        End If

        If TrainSessionTextBox3.Text = "" And TrainCommandsTextBox3.Text = "" And TrainNotesTextBox3.Text = "" Then
            TrainDateTimePicker3.Enabled = False
            TrainSessionTextBox3.Enabled = False
            TrainCommandsTextBox3.Enabled = False
            TrainNotesTextBox3.Enabled = False
            TrainRemoveButton3.Enabled = False
        End If

        'Re-Enable the Prev/Next Buttons Where Required
        If TrainRecordCount > TrainRecordLocation Then
            TrainNextButton.Enabled = True
        End If

        ' A value above 3 means the first shown row was past index 0.
        If TrainRecordLocation > 3 Then
            TrainPrevButton.Enabled = True
        End If

    End Sub

    Private Sub TrainAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrainAddButton.Click

        Dim TrainCommands As String
        Dim TrainNotes As String
        Dim TrainDate As String

        Dim TrainSession As String

        UpdateTrainingRecords() ' take the shown page's edits into the array first
        'Display the Add Training Records Form to Input the Data
        If AddTrainingRecord.ShowDialog = Windows.Forms.DialogResult.OK Then

            'Get the Input Data from the Add Training Records Form
            If Not AddTrainingRecord.TrainAddDateTimePicker.Value.ToShortDateString() = "" Then
                TrainDate = StripLineFeeds(AddTrainingRecord.TrainAddDateTimePicker.Value.ToShortDateString())
            Else
                ' An empty field is stored as "~" so every record keeps four |-separated fields.
                TrainDate = "~"
            End If
            If Not AddTrainingRecord.AddTrainSessionTextBox.Text = "" Then
                TrainSession = StripLineFeeds(AddTrainingRecord.AddTrainSessionTextBox.Text)
            Else
                TrainSession = "~"
            End If
            If Not AddTrainingRecord.AddTrainNotesTextBox.Text = "" Then
                TrainNotes = StripLineFeeds(AddTrainingRecord.AddTrainNotesTextBox.Text)
            Else
                TrainNotes = "~"
            End If
            If Not AddTrainingRecord.AddTrainCommandsTextBox.Text = "" Then
                TrainCommands = StripLineFeeds(AddTrainingRecord.AddTrainCommandsTextBox.Text)
            Else
                TrainCommands = "~"
            End If

            'Check Something Has Been Entered
            If TrainSession = "~" And TrainNotes = "~" And TrainCommands = "~" Then
                MessageBox.Show("All Fields Are Blank - Record NOT Added", "Record NOT Added", MessageBoxButtons.OK, MessageBoxIcon.Stop)
                Exit Sub
            End If

            'Set Defaults
            If TrainNotes = "~" Then
                ' Notes always get text, which keeps the record's row enabled in
                ' GetTrainingRecords.
                TrainNotes = "None"
            End If

            Dim TrainDetail As String

            'Add the Record to the TrainArray
            TrainDetail = TrainDate & "|" & TrainSession & "|" & TrainCommands & "|" & TrainNotes
            ' The array must already have room at index TrainRecordCount; it is not resized here.
            DogTrainArray(TrainRecordCount) = TrainDetail
            TrainRecordCount += 1

            'Sort the Training Records by Date
            Dim i As Integer = 0
            Dim SortArray(100) As Object

            'Concatenate Year(yyyy) + Month(mm) + Day(dd) For Sorting Purposes
            'This Ensures the TrainArray IS in Fact Sorted By Date
            While i <= (TrainRecordCount - 1)
                SortArray(i) = DogTrainArray(i).Substring(0, 10)
                SortArray(i) = SortArray(i).Substring(6, 4) & SortArray(i).Substring(3, 2) & SortArray(i).Substring(0, 2)
                i += 1
            End While

            ' Sorting before WriteDataFile saves the file newest first. GetTrainingRecords sorts
            ' again when it redisplays.
            Array.Sort(SortArray, DogTrainArray, 0, TrainRecordCount)
            Array.Reverse(DogTrainArray, 0, TrainRecordCount)

            'Write Data To File
            WriteDataFile(CurrentDog)

            'Display Training Records   
            TrainRecordLocation = 0
            GetTrainingRecords()
            DisplayTrainRecordsStatusline()

            'Display the Confirmation that the Record Has Been Saved
            MessageBox.Show("Training Record For " & CurrentDog.ToUpper & " Has Been Added To The Database", "Record Successfully Added", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If

    End Sub

End Class
