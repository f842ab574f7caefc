Imports System.IO
Imports System.Windows.Forms
Imports Xunit

Public Class MainFormTests

    <Fact>
    Public Sub ShippedConfigAsksForRegistrationAndAnEmptyCodeEndsTheProgram()
        ' The default-less run starts unregistered, so showing the form opens the registration
        ' dialog; the handler queued by Expect answers it with an empty code.
        Using run As New DogFileRun(registered:=False)
            ' shipped: InvokeRegistration True, no code, ProgramRegistered False
            Dim shipped = File.ReadAllLines(run.Config)
            ' The indexes are zero based, so shipped(12), shipped(13) and shipped(21) are the
            ' 13th, 14th and 22nd of the 23 lines.
            Assert.Equal(23, shipped.Length)
            Assert.Equal({"True", "", "False"}, {shipped(12), shipped(13), shipped(21)})
            ' The handler must be queued before Show, because the registration dialog opens during
            ' Show and is modal; without a queued answer the test would block.
            run.Expect(Sub(d)
                           Dim dlg = DirectCast(d, DogFile.RegistrationDialog)
                           Assert.True(dlg.OptLinkLabel.Visible)
                           Assert.Equal("Get Your Free License Key", dlg.OptLinkLabel.Text)
                           dlg.RegCodeTextBox.Text = ""
                           DogFileRun.Press(d, "OK")
                       End Sub)
            run.Form.Show()
            ' takes the quit that Application.Exit asked for
            Application.DoEvents()
            ' The empty code is refused with Registration Error, and the program then exits
            ' instead of reaching the main window.
            Assert.Equal({"Registration", "Registration Error"}, run.Seen)
            ' Application.Exit closed and disposed the main window
            Assert.True(run.Form.IsDisposed)
            ' Comparing every line proves the refused registration wrote nothing back to the
            ' configuration file.
            Assert.Equal(shipped, File.ReadAllLines(run.Config))
        End Using
    End Sub

    <Fact>
    Public Sub RegistrationDialogGivesOkForTheCodeItWasGiven()
        Using run As New DogFileRun()
            ' RegCode holds the code the dialog will accept; typing exactly the same text and
            ' pressing OK must close it with DialogResult.OK.
            Using dlg As New DogFile.RegistrationDialog With {.RegCode = "code-123"}
                run.Expect(Sub(d)
                               dlg.RegCodeTextBox.Text = "code-123"
                               DogFileRun.Press(d, "OK")
                           End Sub)
                ' ShowDialog blocks until the queued handler fills the box and presses OK.
                Assert.Equal(DialogResult.OK, dlg.ShowDialog())
            End Using
            ' Only this dialog appears; a run built without arguments raises no registration
            ' prompt of its own.
            Assert.Equal({"Registration"}, run.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub RegisteredStartShowsTheStartPanelWithTheConfiguredPictures()
        Using run As New DogFileRun()
            run.Form.Show()
            ' A run built without arguments shows nothing on start, so no dialog is recorded.
            Assert.Empty(run.Seen)
            Dim f = run.Form
            Assert.Equal("Dog File Pro", f.Text)
            Assert.Equal("Free Dog Leash Training Guide", f.CompanyLinkLabel.Text)
            Assert.Equal("Copyright 2011 - Example Labs", f.FooterLabel.Text)
            Assert.NotNull(f.SmallLogoPictureBox.Image)
            Assert.NotNull(f.DogPictureBox.BackgroundImage)
            ' Only the start panel is visible; the four section panels stay hidden until their
            ' buttons are pressed.
            Assert.Equal({True, False, False, False, False},
                         {f.StartPanel.Visible, f.DetailsPanel.Visible, f.MedPanel.Visible, f.TrainPanel.Visible, f.NotesPanel.Visible})
            ' With no dogs in the list there is nothing to show details for, so the button stays
            ' disabled.
            Assert.False(f.DetailsButton.Enabled)
            Assert.Empty(f.DogSelectComboBox.Items)
        End Using
    End Sub

    <Fact>
    Public Sub AddingDogsWritesIndexAndFilesAndRefusesADuplicateName()
        Using run As New DogFileRun()
            run.Start("Rex")
            Dim spot = run.Picture("spot.jpg", 40, 30)
            run.AddDog("Spot", spot)
            ' The shown picture is the new dog's, at the file's own 40 by 30 size, and a copy is
            ' placed under the images folder of the home directory.
            Assert.Equal(New Drawing.Size(40, 30), run.Form.DogPictureBox.BackgroundImage.Size)
            Assert.True(File.Exists(Path.Combine(run.Home, "images", "spot.jpg")))
            run.AddDog("rex")
            ' The first Add Dog Dialog comes from Start, Spot's is followed by Browse for its
            ' picture, and the lowercase "rex" is refused with Entry Error, so the name check
            ' ignores case.
            Assert.Equal({"Add Dog Dialog", "Add Dog Dialog", "Browse", "Add Dog Dialog", "Entry Error"}, run.Seen)
            ' The filter drops blank lines; each index entry is name|picture, with None for a dog
            ' added without a picture.
            Assert.Equal({"Rex|None", "Spot|spot.jpg"}, File.ReadAllLines(run.Data("index.dat")).Where(Function(l) l <> ""))
            Assert.Equal({"Rex", "Spot"}, run.Form.DogSelectComboBox.Items.Cast(Of String)())
            Dim rex = File.ReadAllLines(run.Data("Rex.dat"))
            ' Distinct collapses the repeated placeholder lines: a new dog's file is its name, No
            ' Entry detail lines, then empty [MED] and [TRAIN] sections.
            Assert.Equal({"Rex", "No Entry", "[MED]", "[TRAIN]"}, rex.Distinct())
            Assert.Equal("Spot", run.Form.DogNameDisplayLabel.Text)
            Assert.True(run.Form.DetailsButton.Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub DetailsEditedOnBothPagesAreSavedOnSwitchingOrAddingDogsAndReadBackPerDog()
        Using run As New DogFileRun()
            run.Start("Rex", "Spot")
            Dim f = run.Form
            ' DInput2 is edited before DButton2 is pressed and DInput15 and DInput27 after it, so
            ' the edits cover both detail pages.
            f.DetailsButton.PerformClick()
            f.DInput2.Text = "Jane"
            f.DButton2.PerformClick()
            f.DInput15.Text = "Kibble"
            f.DInput27.Text = "555 0101"
            ' Selecting another dog is what saves the edits: Spot's file must already hold them,
            ' and Rex's empty details replace the fields.
            f.DogSelectComboBox.SelectedItem = "Rex"
            Assert.Equal("No Entry", f.DInput2.Text)
            Dim spot = File.ReadAllLines(run.Data("Spot.dat"))
            Assert.Equal({"Jane", "Kibble", "555 0101"}, {spot(1), spot(14), spot(25)})
            f.DogSelectComboBox.SelectedItem = "Spot"
            Assert.Equal({"Jane", "Kibble", "555 0101"}, {f.DInput2.Text, f.DInput15.Text, f.DInput27.Text})
            f.DInput11.Text = "Collie"
            run.AddDog("Max")
            Assert.Equal("Collie", File.ReadAllLines(run.Data("Spot.dat"))(10))
            ' Except removes every Add Dog Dialog entry, so any other dialog having appeared would
            ' fail the test.
            Assert.Empty(run.Seen.Except({"Add Dog Dialog"}))
        End Using
    End Sub

    ''' <summary>
    ''' Queues the filling of the modal add dialog before MedAddButton opens it; pressing OK inside
    ''' the handler returns control to the click.
    ''' </summary>
    Private Shared Sub AddMed(run As DogFileRun, day As Date, vet As String, details As String)
        run.Expect(Sub(d)
                       Dim dlg = DirectCast(d, DogFile.AddMedDialog)
                       dlg.MedAddDateTimePicker.Value = day
                       dlg.AddMedVetTextBox.Text = vet
                       dlg.AddMedDetailsTextBox.Text = details
                       dlg.OK_Button.PerformClick()
                   End Sub)
        run.Form.MedAddButton.PerformClick()
    End Sub

    <Fact>
    Public Sub MedicalRecordsAreKeptNewestFirstPagedByThreeAndRemoved()
        Using run As New DogFileRun()
            run.Start("Rex")
            Dim f = run.Form
            f.MedButton.PerformClick()
            AddMed(run, #12/10/2026#, "Dr Smith", "Check up")
            AddMed(run, #1/3/2027#, "Dr Jones", "Vaccination")
            AddMed(run, #12/8/2026#, "Dr Green", "Puppy shots")
            f.MedVetTextBox2.Text = "Dr Smith EDITED" ' an edit on the shown page, kept by the next Add Record
            AddMed(run, #11/20/2026#, "Dr Brown", "")
            AddMed(run, #11/21/2026#, "", "")
            ' The lambda rereads the file on each call and keeps only the lines between [MED] and
            ' [TRAIN].
            Dim med = Function() File.ReadAllLines(run.Data("Rex.dat")).SkipWhile(Function(l) l <> "[MED]").Skip(1).TakeWhile(Function(l) l <> "[TRAIN]").ToArray()
            ' Records are stored as day/month/year|vet|details|fourth field, with ~ for an empty
            ' field, newest first whatever the entry order; the fifth record, with no vet, was
            ' refused, so four remain.
            Assert.Equal({"03/01/2027|Dr Jones|Vaccination|~", "10/12/2026|Dr Smith EDITED|Check up|~",
                          "08/12/2026|Dr Green|Puppy shots|~", "20/11/2026|Dr Brown|~|~"}, med())
            ' Pages hold three records: with four, the first page shows 1 to 3 and the second 4 to
            ' 4.
            Assert.Equal("Medical Record(s) 1 to 3 of 4", f.MedRecordCountLabel.Text)
            Assert.Equal("Dr Jones", f.MedVetTextBox1.Text)
            f.MedNextButton.PerformClick()
            Assert.Equal("Medical Record(s) 4 to 4 of 4", f.MedRecordCountLabel.Text)
            Assert.Equal({"Dr Brown", ""}, {f.MedVetTextBox1.Text, f.MedVetTextBox2.Text})
            ' The last page has only one record, so the second slot's vet box is blank and its
            ' remove button disabled.
            Assert.False(f.MedRemoveButton2.Enabled)
            f.MedPrevButton.PerformClick()
            Assert.Equal("Dr Jones", f.MedVetTextBox1.Text)
            ' Confirm Delete is answered Yes; MedRemoveButton2 then removes the second record of
            ' the first page, the edited one, and the next record moves up into that slot.
            run.Expect(Sub(m) DogFileRun.Press(m, "Yes"))
            f.MedRemoveButton2.PerformClick()
            Assert.Equal({"03/01/2027|Dr Jones|Vaccination|~", "08/12/2026|Dr Green|Puppy shots|~", "20/11/2026|Dr Brown|~|~"}, med())
            Assert.Equal("Dr Green", f.MedVetTextBox2.Text)
            ' Five add dialogs open but only four report success; the refused one shows Record NOT
            ' Added.
            Assert.Equal({"Add Dog Dialog", "Add Medical Record", "Record Successfully Added", "Add Medical Record", "Record Successfully Added",
                          "Add Medical Record", "Record Successfully Added", "Add Medical Record", "Record Successfully Added",
                          "Add Medical Record", "Record NOT Added", "Confirm Delete"}, run.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub TrainingRecordsAreAddedSortedAndRemoved()
        Using run As New DogFileRun()
            run.Start("Rex")
            Dim f = run.Form
            f.TrainButton.PerformClick()
            ' Each tuple is date, session, commands and notes; the third has an empty session and
            ' commands and is refused.
            For Each r In {(#12/14/2026#, "30 min", "Sit, stay", ""), (#12/17/2026#, "15 min", "Heel", "Good"), (#12/15/2026#, "", "", "")}
                run.Expect(Sub(d)
                               Dim dlg = DirectCast(d, DogFile.AddTrainingRecord)
                               dlg.TrainAddDateTimePicker.Value = r.Item1
                               dlg.AddTrainSessionTextBox.Text = r.Item2
                               dlg.AddTrainCommandsTextBox.Text = r.Item3
                               dlg.AddTrainNotesTextBox.Text = r.Item4
                               dlg.OK_Button.PerformClick()
                           End Sub)
                f.TrainAddButton.PerformClick()
                ' an edit on the shown page, kept by the next Add Record
                If r.Item2 = "30 min" Then f.TrainSessionTextBox1.Text = "35 min"
            Next
            Dim train = Function() File.ReadAllLines(run.Data("Rex.dat")).SkipWhile(Function(l) l <> "[TRAIN]").Skip(1).ToArray()
            ' Training lines are date|session|commands|notes, newest first; an empty note is
            ' stored as None, not the ~ used for medical fields.
            Assert.Equal({"17/12/2026|15 min|Heel|Good", "14/12/2026|35 min|Sit, stay|None"}, train())
            Assert.Equal("Training Record(s) 1 to 2 of 2", f.RecordCountLabel.Text)
            run.Expect(Sub(m) DogFileRun.Press(m, "Yes"))
            f.TrainRemoveButton1.PerformClick()
            Assert.Equal({"14/12/2026|35 min|Sit, stay|None"}, train())
            Assert.Equal("35 min", f.TrainSessionTextBox1.Text)
            ' Skip(1) drops the Add Dog Dialog raised by Start.
            Assert.Equal({"Add Training Record", "Record Successfully Added", "Add Training Record", "Record Successfully Added",
                          "Add Training Record", "Record NOT Added", "Confirm Delete"}, run.Seen.Skip(1))
        End Using
    End Sub

    <Fact>
    Public Sub NotesAndAChangedPictureAreThereAfterReopening()
        Dim home As String
        Using run As New DogFileRun()
            run.Start("Rex")
            run.Form.NotesButton.PerformClick()
            run.Form.Notes.Text = "Loves the beach."
            Dim rex = run.Picture("rex.jpg", 30, 40)
            ' PickFile answers the file dialog with rex's path; it is queued before
            ' ChangePictureButton opens that dialog.
            run.Expect(Sub(d) DogFileRun.PickFile(d, rex))
            run.Form.ChangePictureButton.PerformClick()
            Assert.Equal(New Drawing.Size(30, 40), run.Form.DogPictureBox.BackgroundImage.Size)
            ' The index entry now names the new picture instead of None.
            Assert.Equal({"Rex|rex.jpg"}, File.ReadAllLines(run.Data("index.dat")).Where(Function(l) l <> ""))
            run.Form.Close()
            ' a second program on the same folder
            Using again As New DogFileRun()
                For Each sub_ In {"database", "images"}
                    For Each file_ In Directory.GetFiles(Path.Combine(run.Home, sub_))
                        File.Copy(file_, Path.Combine(again.Home, sub_, Path.GetFileName(file_)), True)
                    Next
                Next
                again.Form.Show()
                again.Form.DogSelectComboBox.SelectedItem = "Rex"
                ' Trim ignores whitespace around the reloaded notes text.
                Assert.Equal("Loves the beach.", again.Form.Notes.Text.Trim())
                Assert.Equal(New Drawing.Size(30, 40), again.Form.DogPictureBox.BackgroundImage.Size)
                Assert.Empty(again.Seen)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub RecordsOfOneDateAreEachShownOnceAcrossPages()
        Using run As New DogFileRun()
            ' Two records share the last date, so with three per page the tie falls across the
            ' page break and each must be shown exactly once.
            ReportTests.Rex(run, {"19/12/2026|Dr One|~|~", "18/12/2026|Dr Two|~|~", "17/12/2026|Dr A|~|~", "17/12/2026|Dr B|~|~"},
                            {"19/12/2026|1 min|~|None", "18/12/2026|2 min|~|None", "17/12/2026|A min|~|None", "17/12/2026|B min|~|None"})
            Dim f = run.Form
            ' the third record of the first page, then the first of the second
            f.MedButton.PerformClick()
            Dim shown As New List(Of String) From {f.MedVetTextBox3.Text}
            f.MedNextButton.PerformClick()
            shown.Add(f.MedVetTextBox1.Text)
            f.TrainButton.PerformClick()
            shown.Add(f.TrainSessionTextBox3.Text)
            f.TrainNextButton.PerformClick()
            shown.Add(f.TrainSessionTextBox1.Text)
            Assert.Equal({"Dr A", "Dr B", "A min", "B min"}, shown)
        End Using
    End Sub

    <Fact>
    Public Sub APictureChosenFromTheImagesFolderIsKeptAndShown()
        Using run As New DogFileRun()
            run.Start()
            ' The picture already sits in the images folder, so the program copies it onto its own
            ' location and must still keep and show it.
            Dim spot = run.Picture(Path.Combine("images", "spot.jpg"), 40, 30)
            run.AddDog("Spot", spot)
            Assert.Equal(New Drawing.Size(40, 30), run.Form.DogPictureBox.BackgroundImage.Size)
            Dim rex = run.Picture(Path.Combine("images", "rex.jpg"), 30, 40)
            run.Expect(Sub(d) DogFileRun.PickFile(d, rex))
            run.Form.ChangePictureButton.PerformClick()
            Assert.Equal(New Drawing.Size(30, 40), run.Form.DogPictureBox.BackgroundImage.Size)
            Assert.True(File.Exists(spot) AndAlso File.Exists(rex))
            Assert.Equal({"Spot|rex.jpg"}, File.ReadAllLines(run.Data("index.dat")).Where(Function(l) l <> ""))
            ' Browse appears once for adding Spot and once for changing the picture.
            Assert.Equal({"Add Dog Dialog", "Browse", "Browse"}, run.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub ADeletedDogsFilesStayGone()
        Using run As New DogFileRun()
            run.Start("Rex", "Spot")
            Dim f = run.Form
            f.DetailsButton.PerformClick()
            ' The handlers are taken in order: Yes confirms the delete, then OK dismisses the
            ' success message.
            run.Expect(Sub(m) DogFileRun.Press(m, "Yes"), Sub(m) DogFileRun.Press(m, "OK"))
            f.DeleteButton.PerformClick()
            f.HomeButton.PerformClick()
            f.Close()
            ' Spot, the dog added last, is the one shown, so Delete removes its data and notes
            ' files and its index entry.
            Assert.False(File.Exists(run.Data("Spot.dat")))
            Assert.False(File.Exists(run.Data("SpotNotes.dat")))
            Assert.True(File.Exists(run.Data("Rex.dat")))
            Assert.Equal({"Rex|None"}, File.ReadAllLines(run.Data("index.dat")).Where(Function(l) l <> ""))
            Assert.Equal({"Rex"}, f.DogSelectComboBox.Items.Cast(Of String)())
            ' Skip(2) drops the two Add Dog Dialogs raised by Start.
            Assert.Equal({"Confirm Delete", "Dog Successfully Deleted"}, run.Seen.Skip(2))
        End Using
    End Sub

    <Fact>
    Public Sub AboutShowsTheConfiguredNamesAndExitAsksFirst()
        Using run As New DogFileRun()
            run.Form.Show()
            Dim about As String() = Nothing
            run.Expect(Sub(d)
                           Dim a = DirectCast(d, DogFile.AboutBox)
                           about = {a.AboutProgramNameLabel.Text, a.AboutAuthorLabel.Text, a.AboutCopyRightLabel.Text, a.AboutLinkLabel.Text, a.AuthorURL}
                           DogFileRun.Press(d, "OK")
                       End Sub)
            run.Form.AboutButton.PerformClick()
            ' The last value is the link's target, while the label shows only the host.
            Assert.Equal({"Dog File Pro 1.0", "Sample Works", "Copyright 2010 - 2011", "www.vendor-site.example", "http://www.vendor-site.example"}, about)
            run.Expect(Sub(m) DogFileRun.Press(m, "No"))
            run.Form.ExitButton.PerformClick()
            ' Answering No keeps the form open; the Yes below closes it once DoEvents handles the
            ' exit.
            Assert.False(run.Form.IsDisposed)
            run.Expect(Sub(m) DogFileRun.Press(m, "Yes"))
            run.Form.ExitButton.PerformClick()
            Application.DoEvents()
            Assert.True(run.Form.IsDisposed)
            Assert.Equal({"Dog File Pro", "Confirm Program Exit", "Confirm Program Exit"}, run.Seen)
        End Using
    End Sub

End Class
