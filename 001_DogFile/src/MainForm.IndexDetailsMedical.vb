Imports System.IO
Imports System.IO.File


Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

#Region " Index File Access "
    ' -------------------------------------------------------------------------------------------------------------------------------
    ' Index Dog File Access Procedures
    ' -------------------------------------------------------------------------------------------------------------------------------
    Private Function GetCurrentDogPicture(ByVal Dog As String)
        ' ----------------------------------------------------------
        ' Retrieve the Dogs Picture Filename by locating the Dogs Entry in the Index File
        ' Formatted Dog Name|Dog Picture Filename
        ' ----------------------------------------------------------
        Dim DogIndexInfo() As Object
        Dim CurrentLine As String
        Dim RtrnDogPicture As String

        ' Returned when no entry matches, when the matching entry holds "None", or when the file
        ' cannot be read.
        RtrnDogPicture = "None"

        Try
            ' access index file
            Using MyStream As System.IO.StreamReader = New System.IO.StreamReader(IndexFile)

                CurrentLine = ""
                Do
                    ' read a line from the file
                    CurrentLine = MyStream.ReadLine()
                    ' In VB, Nothing compares equal to "", so the Nothing returned at end of file
                    ' is skipped here and then ends the loop. Blank lines left by AppendIndexFile
                    ' are skipped the same way.
                    If CurrentLine <> "" Then
                        ' parse the record
                        DogIndexInfo = Parse(CurrentLine, "|")
                        ' check if the current record was for the dog name we are interested in                    
                        If Dog = DogIndexInfo(1) Then
                            ' The loop reads to the end of the file, so the last matching line
                            ' wins, and a "None" entry never replaces a filename found on an
                            ' earlier line. The name match here is case-sensitive, unlike
                            ' DeleteIndexEntry. Field 1 is the name, field 2 the picture file.
                            If DogIndexInfo(2) <> "None" Then
                                ' dog name matched, set the picture file
                                RtrnDogPicture = DogIndexInfo(2)
                            End If
                        End If
                    End If
                Loop Until CurrentLine Is Nothing

                MyStream.Close()

            End Using

        Catch Ex As Exception
            MsgBox("Index File Obtain Picture Error: " & Ex.Message, MsgBoxStyle.Critical, "Index Error")
        End Try

        GetCurrentDogPicture = RtrnDogPicture
    End Function

    Private Sub AppendIndexFile(ByVal Data As String)
        ' -------------------------------------------------------
        ' Write data out to an existing index file
        ' -------------------------------------------------------
        Dim DataFile As String

        DataFile = DataPath & "index.dat"

        Try
            ' Create an instance of StreamWriter to write text to a file.
            Using MyStream As StreamWriter = New StreamWriter(DataFile, True)

                ' Add some text to the file.
                MyStream.WriteLine("")
                ' The empty WriteLine first puts the record on its own line whatever the file ends
                ' with; the record gets no line break, and readers skip the blank lines this can
                ' leave.
                MyStream.Write(Data)
                MyStream.Close()

            End Using

        Catch Ex As Exception
            MsgBox("Database File Write Error: " & Ex.Message, MsgBoxStyle.Critical, "Database Error")
        End Try

    End Sub

    Private Sub DeleteIndexEntry(ByVal DogName As String)
        ' --------------------------------------------------------------
        ' Remove the index record for the specified dog
        ' --------------------------------------------------------------
        Dim OldDataFile As String
        Dim NewDataFile As String
        Dim IndexLine As String
        Dim IndexInfo() As Object


        OldDataFile = DataPath & "index.dat"
        NewDataFile = DataPath & "tempindex.dat"

        IndexLine = ""
        Try

            Using ReadMyStream As StreamReader = New StreamReader(OldDataFile)

                Using WriteMyStream As StreamWriter = New StreamWriter(NewDataFile)

                    Do
                        ' read a line from the file
                        IndexLine = ReadMyStream.ReadLine()
                        ' Every line whose name matches, ignoring case, is dropped, and so are
                        ' blank lines; all other lines are copied unchanged.
                        If IndexLine <> "" Then
                            ' parse the record
                            IndexInfo = Parse(IndexLine, "|")
                            ' check if the current record was for the dog name we are interested in                    
                            If DogName.ToUpper <> IndexInfo(1).toupper Then
                                WriteMyStream.WriteLine(IndexLine)
                            End If

                        End If
                    Loop Until IndexLine Is Nothing

                    ReadMyStream.Close()
                    WriteMyStream.Close()

                End Using
            End Using

            ' Runs only after both Using blocks end, so neither file is open when the old index is
            ' deleted and the temp file moved over it. File.Delete does not throw for a missing
            ' file, so the last Delete does nothing once Move has succeeded.
            Delete(OldDataFile)
            File.Move(NewDataFile, OldDataFile)
            Delete(NewDataFile)

        Catch Ex As Exception
            MsgBox("Database Index Error: " & Ex.Message, MsgBoxStyle.Critical, "Database Index Error")
        End Try
    End Sub

#End Region

#Region " Main Commands "
    ' ****************************************************************************************************************************
    '  Main Command Procedures
    ' ****************************************************************************************************************************
    Private Sub DeleteDogFile(ByVal DogName As String)
        ' -----------------------------------------------------------------------
        ' Delete the specified dog record and turn back to the startup image
        ' -----------------------------------------------------------------------
        Dim ReturnMsg As DialogResult

        ReturnMsg = MessageBox.Show("Are You Sure You Want to Delete '" & DogName.ToUpper & "' From The Database?", _
                    "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If ReturnMsg = DialogResult.Yes Then
            Try
                ' Only the two data files and the index entry are removed; the picture file in
                ' ImagePath stays.
                Delete(DataPath & DogName & ".dat")
                Delete(DataPath & DogName & "Notes.dat")
                ' The VisibleChanged handlers save only while CurrentDog is not "", so clearing it
                ' stops the selection change that RemoveAt raises, and a later panel switch, from
                ' writing the deleted dog's file again.
                CurrentDog = ""
                ' RemoveAt uses the current selection, so DogName must be the selected item; with
                ' none selected it throws into the Catch below after both data files are already
                ' deleted.
                ' Under Mono RemoveAt also raises SelectedIndexChanged (Windows does not), which would
                ' load a dog with no name, so the handler is left out while the item goes.
                RemoveHandler DogSelectComboBox.SelectedIndexChanged, AddressOf DogSelectComboBox_SelectedIndexChanged
                DogSelectComboBox.Items.RemoveAt(DogSelectComboBox.SelectedIndex)
                AddHandler DogSelectComboBox.SelectedIndexChanged, AddressOf DogSelectComboBox_SelectedIndexChanged
                DogSelectComboBox.Text = "Select Dog"
                DogNameDisplayLabel.Text = "None Selected"
                ' Set the background Image from file
                DogPictureBox.BackgroundImage = Image.FromFile(MainPicFilename)
                ' disable buttons
                DisableButtons()
                ' DeleteIndexEntry reports its own errors, so a failure there does not reach the
                ' Catch below and the success message still shows.
                DeleteIndexEntry(DogName)
                MessageBox.Show(DogName.ToUpper & " Has Been Deleted From The Database", _
                                "Dog Successfully Deleted", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch Ex As Exception
                MsgBox("Delete Dog Error: " & Ex.Message, MsgBoxStyle.Critical, "Database Deletion Error")
            End Try
        End If
    End Sub


    Private Sub ChangePicture(ByVal DogName As String)
        ' -------------------------------------------------
        ' Change the picture for the currect dog
        ' -------------------------------------------------
        Dim IndexValue As String
        IndexValue = ""

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        ' Entries come in label|pattern pairs, giving four choices.
        OpenFileDialog1.Filter = "Jpeg|*.jpg|Gif|*.gif|Jpeg|*.jpeg|Bitmap|*.bmp"
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Title = "Browse"

        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then
            Try
                ' overwrite any same-named image with the selected file, unless it was chosen from
                ' ImagePath itself; the dog's old picture file stays, as on deleting a dog
                If OpenFileDialog1.FileName <> ImagePath & System.IO.Path.GetFileName(OpenFileDialog1.FileName) Then
                    System.IO.File.Copy(OpenFileDialog1.FileName, ImagePath & System.IO.Path.GetFileName(OpenFileDialog1.FileName), True)
                End If

                ' change the index file
                DeleteIndexEntry(DogName)
                ' The old entry is removed before the new one is appended, so the index keeps one
                ' entry for the dog. The name is stored as given, and GetCurrentDogPicture matches
                ' it case-sensitively.
                IndexValue = DogName & "|" & System.IO.Path.GetFileName(OpenFileDialog1.FileName)
                AppendIndexFile(IndexValue)

                ' reset the image provided
                DogPictureBox.BackgroundImage = Image.FromFile(ImagePath & GetCurrentDogPicture(DogName))
                ' reset the image provided
                DDogPictureBox.BackgroundImage = Image.FromFile(ImagePath & GetCurrentDogPicture(DogName))
            Catch Ex As Exception
                MsgBox("Image File Copy Error: " & Ex.Message, MsgBoxStyle.Critical, "Copy Error")
            End Try
        End If
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

#End Region

#Region " Detail Tab "
    ' ****************************************************************************************************************************
    ' Dog Details
    ' ****************************************************************************************************************************
    Private Sub GetDetailRecord()
        ' DInput18 has no array slot: controls 1 to 17 map to indices 0 to 16, and 19 to 27 to
        ' indices 17 to 25, so DInput27 is index 25. DogDetailArray needs at least 26 items.
        DInput1.Text = DogDetailArray(0)
        DInput2.Text = DogDetailArray(1)
        DInput3.Text = DogDetailArray(2)
        DInput4.Text = DogDetailArray(3)
        DInput5.Text = DogDetailArray(4)
        DInput6.Text = DogDetailArray(5)
        DInput7.Text = DogDetailArray(6)
        DInput8.Text = DogDetailArray(7)
        DInput9.Text = DogDetailArray(8)
        DInput10.Text = DogDetailArray(9)
        DInput11.Text = DogDetailArray(10)
        DInput12.Text = DogDetailArray(11)
        DInput13.Text = DogDetailArray(12)
        DInput14.Text = DogDetailArray(13)
        DInput15.Text = DogDetailArray(14)
        DInput16.Text = DogDetailArray(15)
        DInput17.Text = DogDetailArray(16)
        ' skip DInput18
        DInput19.Text = DogDetailArray(17)
        DInput20.Text = DogDetailArray(18)
        DInput21.Text = DogDetailArray(19)
        DInput22.Text = DogDetailArray(20)
        DInput23.Text = DogDetailArray(21)
        DInput24.Text = DogDetailArray(22)
        DInput25.Text = DogDetailArray(23)
        DInput26.Text = DogDetailArray(24)
        DInput27.Text = DogDetailArray(25)
    End Sub

    Private Sub UpdateDetailRecord()

        ' Same mapping as GetDetailRecord, without DInput18. The bare Catch hides any failure,
        ' leaving the indices before it updated and the rest unchanged.
        Try
            DogDetailArray(0) = DInput1.Text
            DogDetailArray(1) = DInput2.Text
            DogDetailArray(2) = DInput3.Text
            DogDetailArray(3) = DInput4.Text
            DogDetailArray(4) = DInput5.Text
            DogDetailArray(5) = DInput6.Text
            DogDetailArray(6) = DInput7.Text
            DogDetailArray(7) = DInput8.Text
            DogDetailArray(8) = DInput9.Text
            DogDetailArray(9) = DInput10.Text
            DogDetailArray(10) = DInput11.Text
            DogDetailArray(11) = DInput12.Text
            DogDetailArray(12) = DInput13.Text
            DogDetailArray(13) = DInput14.Text
            DogDetailArray(14) = DInput15.Text
            DogDetailArray(15) = DInput16.Text
            DogDetailArray(16) = DInput17.Text
            ' skip DInput18
            DogDetailArray(17) = DInput19.Text
            DogDetailArray(18) = DInput20.Text
            DogDetailArray(19) = DInput21.Text
            DogDetailArray(20) = DInput22.Text
            DogDetailArray(21) = DInput23.Text
            DogDetailArray(22) = DInput24.Text
            DogDetailArray(23) = DInput25.Text
            DogDetailArray(24) = DInput26.Text
            DogDetailArray(25) = DInput27.Text
        Catch

        End Try

    End Sub

    Private Sub PrintDetailReport()

    End Sub

    '  *** Detail Form Button 1
    Private Sub DButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DButton1.Click
        ' Changing Visible on both panels raises VisibleChanged on each, and each handler saves,
        ' so one switch writes the data file twice. The disabled button marks the panel on show.
        DPanel2.SendToBack()
        DPanel2.Visible = False
        DPanel.BringToFront()
        DPanel.Visible = True
        DButton1.Enabled = False
        DButton2.Enabled = True
    End Sub

    '  *** Detail Form Button 2
    Private Sub DButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DButton2.Click
        DPanel.SendToBack()
        DPanel.Visible = False
        DPanel2.BringToFront()
        DPanel2.Visible = True
        DButton1.Enabled = True
        DButton2.Enabled = False
    End Sub

    Private Sub DPanel_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DPanel.VisibleChanged
        ' ----------------------------------------------
        ' Button 1 is Active, update record if visible state changed
        ' ----------------------------------------------
        If CurrentDog <> "" Then
            ' Fires on hiding as well as showing. The boxes are copied into the array before
            ' WriteDataFile, so the file gets the current edits.
            UpdateDetailRecord()
            WriteDataFile(CurrentDog)
        End If
    End Sub

    Private Sub DPanel2_VisibleChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DPanel2.VisibleChanged
        ' ----------------------------------------------
        ' Button 2 is Active, update record if visible state changed
        ' ----------------------------------------------
        If CurrentDog <> "" Then
            UpdateDetailRecord()
            WriteDataFile(CurrentDog)
        End If
    End Sub
#End Region

#Region " Medical Tab "
    ' ****************************************************************************************************************************
    ' Medical Details
    ' ****************************************************************************************************************************

    Private Sub GetMedicalRecords()
        ' ---------------------------------------------------------------
        ' Display up to last 3 records in the medical array
        ' ---------------------------------------------------------------
        Dim i As Integer
        i = 0
        ' DateArray holds 101 keys, so MedRecordCount must not exceed 101. Keys and records are
        ' sorted as pairs, so key i must come from record i. Each key ends in 999 - i, so records
        ' with the same date keep their order through the sort and the reverse.
        Dim DateArray(100) As Object
        Dim MedDataArray() As Object

        ' strip date for sorting
        While (i < MedRecordCount)
            ' Every record must start with a 10-character date laid out dd?mm?yyyy, or Substring
            ' throws or builds a wrong key. The key is reordered so a plain string sort is
            ' chronological: "dd/mm/yyyy" becomes "yyyymmdd".
            DateArray(i) = DogMedArray(i).Substring(0, 10)
            ' Convert what we have to a proper sort format
            DateArray(i) = DateArray(i).Substring(6, 4) & DateArray(i).Substring(3, 2) & DateArray(i).Substring(0, 2) & Format(999 - i, "000")
            i = i + 1
        End While

        ' sort the physical array in place using the DateArray as the key
        Array.Sort(DateArray, DogMedArray, 0, MedRecordCount)
        ' now get most recent dates at the head of the array
        Array.Reverse(DogMedArray, 0, MedRecordCount)

        ' Disable buttons and boxes
        MedNextButton.Enabled = False
        MedPrevButton.Enabled = False
        MedDateTimePicker1.Value = Date.Today
        MedVetTextBox1.Text = ""
        MedDetailsTextBox1.Text = ""
        MedMedicationsTextBox1.Text = ""
        MedDateTimePicker2.Value = Date.Today
        MedVetTextBox2.Text = ""
        MedDetailsTextBox2.Text = ""
        MedMedicationsTextBox2.Text = ""
        MedDateTimePicker3.Value = Date.Today
        MedVetTextBox3.Text = ""
        MedDetailsTextBox3.Text = ""
        MedMedicationsTextBox3.Text = ""

        ' Enable Fields
        MedDateTimePicker1.Enabled = True
        MedVetTextBox1.Enabled = True
        MedDetailsTextBox1.Enabled = True
        MedMedicationsTextBox1.Enabled = True
        MedRemoveButton1.Enabled = True
        MedDateTimePicker2.Enabled = True
        MedVetTextBox2.Enabled = True
        MedDetailsTextBox2.Enabled = True
        MedMedicationsTextBox2.Enabled = True
        MedRemoveButton2.Enabled = True
        MedDateTimePicker3.Enabled = True
        MedVetTextBox3.Enabled = True
        MedDetailsTextBox3.Enabled = True
        MedMedicationsTextBox3.Enabled = True
        MedRemoveButton3.Enabled = True

        ' MedRecordLocation is the index of the first of the three slots, and DogMedArray needs at
        ' least MedRecordLocation + 3 slots. Nothing and "" compare equal in VB, so an unused slot
        ' leaves its boxes cleared. Fields are read from index 1: 1 date, 2 vet, 3 details, 4
        ' medications.
        If DogMedArray(MedRecordLocation) <> "" Then
            MedDataArray = Parse(DogMedArray(MedRecordLocation), "|")
            ' The text is converted to a Date with the current culture; a "~" date cannot convert.
            MedDateTimePicker1.Value = MedDataArray(1)
            If MedDataArray(2) <> "~" Then
                MedVetTextBox1.Text = MedDataArray(2)
            Else
                MedVetTextBox1.Text = ""
            End If
            If MedDataArray(3) <> "~" Then
                MedDetailsTextBox1.Text = MedDataArray(3)
            Else
                MedDetailsTextBox1.Text = ""
            End If
            If MedDataArray(4) <> "~" Then
                MedMedicationsTextBox1.Text = MedDataArray(4)
            Else
                MedMedicationsTextBox1.Text = ""
            End If
        End If
        MedRecordLocation = MedRecordLocation + 1

        If DogMedArray(MedRecordLocation) <> "" Then
            MedDataArray = Parse(DogMedArray(MedRecordLocation), "|")
            MedDateTimePicker2.Value = MedDataArray(1)

            If MedDataArray(2) <> "~" Then
                MedVetTextBox2.Text = MedDataArray(2)
            Else
                MedVetTextBox2.Text = ""
            End If

            If MedDataArray(3) <> "~" Then
                MedDetailsTextBox2.Text = MedDataArray(3)
            Else
                MedDetailsTextBox2.Text = ""
            End If

            If MedDataArray(4) <> "~" Then
                MedMedicationsTextBox2.Text = MedDataArray(4)
            Else
                MedMedicationsTextBox2.Text = ""
            End If
        End If
        MedRecordLocation = MedRecordLocation + 1

        If DogMedArray(MedRecordLocation) <> "" Then
            MedDataArray = Parse(DogMedArray(MedRecordLocation), "|")
            MedDateTimePicker3.Value = MedDataArray(1)

            If MedDataArray(2) <> "~" Then
                MedVetTextBox3.Text = MedDataArray(2)
            Else
                MedVetTextBox3.Text = ""
            End If

            If MedDataArray(3) <> "~" Then
                MedDetailsTextBox3.Text = MedDataArray(3)
            Else
                MedDetailsTextBox3.Text = ""
            End If

            If MedDataArray(4) <> "~" Then
                MedMedicationsTextBox3.Text = MedDataArray(4)
            Else
                MedMedicationsTextBox3.Text = ""
            End If
        End If
        ' After the three steps the location points just past this page, which
        ' UpdateMedicalRecords and the Prev and Next handlers rely on.
        MedRecordLocation = MedRecordLocation + 1

        ' A slot with all three text boxes empty is disabled even when it holds a dated record,
        ' such as one cleared by Remove.
        If MedVetTextBox1.Text = "" And MedDetailsTextBox1.Text = "" And MedMedicationsTextBox1.Text = "" Then
            MedDateTimePicker1.Enabled = False
            MedVetTextBox1.Enabled = False
            MedDetailsTextBox1.Enabled = False
            MedMedicationsTextBox1.Enabled = False
            MedRemoveButton1.Enabled = False
        End If

        If MedVetTextBox2.Text = "" And MedDetailsTextBox2.Text = "" And MedMedicationsTextBox2.Text = "" Then
            MedDateTimePicker2.Enabled = False
            MedVetTextBox2.Enabled = False
            MedDetailsTextBox2.Enabled = False
            MedMedicationsTextBox2.Enabled = False
            MedRemoveButton2.Enabled = False
        End If

        If MedVetTextBox3.Text = "" And MedDetailsTextBox3.Text = "" And MedMedicationsTextBox3.Text = "" Then
            MedDateTimePicker3.Enabled = False
            MedVetTextBox3.Enabled = False
            MedDetailsTextBox3.Enabled = False
            MedMedicationsTextBox3.Enabled = False
            MedRemoveButton3.Enabled = False
        End If

        If MedRecordCount > MedRecordLocation Then
            MedNextButton.Enabled = True
        End If
        ' Above 3 means this page did not start at index 0.
        If MedRecordLocation > 3 Then
            MedPrevButton.Enabled = True
        End If

    End Sub

    Private Sub MedAddButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedAddButton.Click
        ' -------------------------------------------------------
        ' Add a new Vet, Date, Medical Details and Meds Record
        ' -------------------------------------------------------
        Dim NewDetails As String
        Dim NewMedications As String
        Dim NewDate As String
        Dim NewVet As String
        Dim NewMedData As String
        Dim i As Integer
        Dim DateArray(100) As Object

        UpdateMedicalRecords() ' take the shown page's edits into the array first
        If AddMedDialog.ShowDialog = DialogResult.OK Then
            ' OK is selected, proceed with processing

            ' get the data
            If AddMedDialog.MedAddDateTimePicker.Value.ToShortDateString() <> "" Then
                ' The sort key reads this text by position, so it must be a 10-character date laid
                ' out dd?mm?yyyy.
                NewDate = StripLineFeeds(AddMedDialog.MedAddDateTimePicker.Value.ToShortDateString())
            Else
                ' Send energized blank if left empty
                NewDate = "~"
            End If

            If AddMedDialog.AddMedVetTextBox.Text <> "" Then
                NewVet = StripLineFeeds(AddMedDialog.AddMedVetTextBox.Text)
            Else
                ' Send energized blank if left empty
                NewVet = "~"
            End If

            If AddMedDialog.AddMedMedicationsTextBox.Text <> "" Then
                NewMedications = StripLineFeeds(AddMedDialog.AddMedMedicationsTextBox.Text)
            Else
                ' Send energized blank if left empty
                NewMedications = "~"
            End If

            If AddMedDialog.AddMedDetailsTextBox.Text <> "" Then
                NewDetails = StripLineFeeds(AddMedDialog.AddMedDetailsTextBox.Text)
            Else
                ' Send energized blank if left empty
                NewDetails = "~"
            End If

            ' Only vet, medications and details count; a record with just a date is refused.
            If NewVet = "~" And NewMedications = "~" And NewDetails = "~" Then
                ' all boxes left blank, do not add a record
                MessageBox.Show("All Fields Are Blank - Record NOT Added", _
                "Record NOT Added", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                ' add the record
                ' format the data
                NewMedData = NewDate & "|" & NewVet & "|" & NewDetails & "|" & NewMedications
                ' added to array
                DogMedArray(MedRecordCount) = NewMedData
                ' Stored order is date|vet|details|medications, the order GetMedicalRecords reads
                ' as fields 1 to 4, not the order the dialog asks for them. DogMedArray must have
                ' a free slot at MedRecordCount.
                MedRecordCount = MedRecordCount + 1 ' increment counter

                ' now sort the array and write out the data file again
                ' first we sort the date field to the top of the record for sorting purposes            
                i = 0
                While (i < MedRecordCount)
                    DateArray(i) = DogMedArray(i).Substring(0, 10)
                    ' Convert what we have to a proper sort format
                    DateArray(i) = DateArray(i).Substring(6, 4) & DateArray(i).Substring(3, 2) & DateArray(i).Substring(0, 2)
                    i = i + 1
                End While

                ' sort the physical array in place using the DateArray as the key
                Array.Sort(DateArray, DogMedArray, 0, MedRecordCount)
                ' now get most recent dates at the head of the array
                Array.Reverse(DogMedArray, 0, MedRecordCount)


                ' update data file
                WriteDataFile(CurrentDog)

                ' update pointer to latest record
                MedRecordLocation = 0

                ' redisplay the last 3 records
                GetMedicalRecords()

                ' update the status line
                DisplayMedRecordsStatusline()
                MessageBox.Show("Medical Record For " & CurrentDog.ToUpper & " Has Been Added To The Database", _
                                   "Record Successfully Added", MessageBoxButtons.OK, MessageBoxIcon.Information)

            End If
        End If
    End Sub

    Private Sub UpdateMedicalRecords()
        ' ---------------------------------------------------------------
        ' Just need to update the medical array with new data
        ' if the record is blank it will delete if writen out to file
        ' ---------------------------------------------------------------
        Dim Meds1, Meds2, Meds3 As String
        ' Writes the three shown slots back to MedRecordLocation - 3 to - 1, so MedRecordLocation
        ' must still point just past the page GetMedicalRecords displayed; change it only after
        ' this runs. An empty box is stored as "~", the marker GetMedicalRecords turns back into
        ' an empty box.
        Dim Vet1, Vet2, Vet3 As String
        Dim Dets1, Dets2, Dets3 As String

        ' get the data in the 3 fields
        If MedVetTextBox1.Text = "" Then
            Vet1 = "~"
        Else
            Vet1 = StripLineFeeds(MedVetTextBox1.Text)
        End If

        If MedDetailsTextBox1.Text = "" Then
            Dets1 = "~"
        Else
            Dets1 = StripLineFeeds(MedDetailsTextBox1.Text)
        End If

        If MedMedicationsTextBox1.Text = "" Then
            Meds1 = "~"
        Else
            Meds1 = StripLineFeeds(MedMedicationsTextBox1.Text)
        End If

        If MedVetTextBox2.Text = "" Then
            Vet2 = "~"
        Else
            Vet2 = StripLineFeeds(MedVetTextBox2.Text)
        End If

        If MedDetailsTextBox2.Text = "" Then
            Dets2 = "~"
        Else
            Dets2 = StripLineFeeds(MedDetailsTextBox2.Text)
        End If

        If MedMedicationsTextBox2.Text = "" Then
            Meds2 = "~"
        Else
            Meds2 = StripLineFeeds(MedMedicationsTextBox2.Text)
        End If

        If MedVetTextBox3.Text = "" Then
            Vet3 = "~"
        Else
            Vet3 = StripLineFeeds(MedVetTextBox3.Text)
        End If

        If MedDetailsTextBox3.Text = "" Then
            Dets3 = "~"
        Else
            Dets3 = StripLineFeeds(MedDetailsTextBox3.Text)
        End If

        If MedMedicationsTextBox3.Text = "" Then
            Meds3 = "~"
        Else
            Meds3 = StripLineFeeds(MedMedicationsTextBox3.Text)
        End If

        ' Update the Array
        DogMedArray(MedRecordLocation - 3) = MedDateTimePicker1.Value & "|" & Vet1 & "|" & Dets1 & "|" & Meds1
        ' All three slots are written even when one showed no record, so an unused slot past
        ' MedRecordCount gets a picker date and "~" fields; MedRecordCount is not changed. The
        ' date is the picker Value turned into text by VB, which leaves out a midnight time; the
        ' sort reads its first 10 characters as day, month and year.
        DogMedArray(MedRecordLocation - 2) = MedDateTimePicker2.Value & "|" & Vet2 & "|" & Dets2 & "|" & Meds2
        DogMedArray(MedRecordLocation - 1) = MedDateTimePicker3.Value & "|" & Vet3 & "|" & Dets3 & "|" & Meds3

    End Sub

    ''' <summary>
    ''' No location change is needed: GetMedicalRecords starts at MedRecordLocation, which already
    ''' points past the shown page. Edits are written back before the re-sort, so a changed date can
    ''' move a record to another page.
    ''' </summary>
    Private Sub MedNextButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedNextButton.Click
        ' --------------------------------------------------------------
        ' Touch Next Arrow, write out data file, and redisplay the next 3 records if exist
        ' --------------------------------------------------------------
        ' update array with current data
        UpdateMedicalRecords()

        ' update data file
        WriteDataFile(CurrentDog)

        ' redisplay the last 3 records
        GetMedicalRecords()

        ' set the status line
        DisplayMedRecordsStatusline()

    End Sub

    Private Sub MedPrevButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedPrevButton.Click
        ' --------------------------------------------------------------
        ' Touch Previous Arrow, write out data file, and redisplay the last 3 records
        ' --------------------------------------------------------------
        Dim Goback As Integer
        Goback = 0

        ' update array with current data
        UpdateMedicalRecords()

        ' update data file
        WriteDataFile(CurrentDog)

        ' Location is a multiple of 3 here (page start plus 3), so the modulus is 0 or 3 and both
        ' branches step back 6, to the start of the previous page. For example, showing records 6
        ' to 8 leaves location 9, 9 Mod 6 = 3 and 9 - 6 = 3, so records 3 to 5 show. From 12, 12
        ' Mod 6 = 0 and 12 - 6 = 6.
        Goback = (MedRecordLocation Mod 6) ' get the modulus of 6

        If Goback <> 0 Then
            ' we need to back up 3 or 6 to get to the beggining of the previous records
            MedRecordLocation = MedRecordLocation - (Goback + 3)
        Else
            MedRecordLocation = MedRecordLocation - 6 - Goback
        End If

        ' redisplay the 3 previous saved records
        GetMedicalRecords()

        ' get the status info again
        DisplayMedRecordsStatusline()

    End Sub

    Private Sub MedSaveButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' ----------------------------------------------------------
        ' Just save last 3 viewed records
        ' ----------------------------------------------------------
        UpdateMedicalRecords()

        ' update data file
        WriteDataFile(CurrentDog)

    End Sub

    Private Sub MedRemoveButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MedRemoveButton1.Click
        ' ----------------------------------------------------------
        ' Remove the last record in the array, update the list in the file
        ' ----------------------------------------------------------
        Dim ReturnMsg As DialogResult

        ReturnMsg = MessageBox.Show("Are You Sure You Want to Delete This Record From The Database?", _
                    "Confirm Delete", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If ReturnMsg = DialogResult.Yes Then
            ' just clear the record out of the array and write the file out
            MedVetTextBox1.Text = ""
            MedDetailsTextBox1.Text = ""
            MedMedicationsTextBox1.Text = ""

            ' MedRecordCount is not reduced; the record stays in DogMedArray with its date and "~"
            ' in each field. Location goes back to 0, so the newest page shows whatever page the
            ' removal was made from.
            UpdateMedicalRecords() ' write new value in, it will be an empty record

            ' update data file
            WriteDataFile(CurrentDog)

            ' reset location pointer
            MedRecordLocation = 0

            ' get medical records again for first 3
            GetMedicalRecords()

            ' get the status info again
            DisplayMedRecordsStatusline()
        End If
    End Sub

#End Region

End Class
