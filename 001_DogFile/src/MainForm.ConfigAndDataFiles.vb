' Builds the main window at startup from a line-per-setting configuration file and keeps each
' dog's record in its own pair of text files, one for the sectioned record and one for the notes.
' MainForm_Load runs ReadConfigFile first, because every title, image path, banner, link and
' registration choice afterwards comes from the values it copies out of ConfigVars. A dog record
' file holds plain detail lines, then a "[MED]" section and a "[TRAIN]" section. ReadDataFile
' splits those into DogDetailArray, DogMedArray and DogTrainArray, and WriteDataFile writes them
' back in the same order and then rereads the file. Parse is the shared splitter for index lines
' and record lines, and it returns its fields in ArrayCodes starting at index 1.
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    Private Sub MainForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'THIS IS WHERE THE STARTUP PROCESS BEGINS
        'READ CONFIGURATION FILE
        ReadConfigFile()

        Me.StartPosition = FormStartPosition.CenterScreen

        'SETUP INITIAL OPERATIONS AFTER READING CONFIGURATION FILE
        If ProgramName <> "" Then
            Me.Text = ProgramName
        Else : Me.Text = DefaultProgramName
        End If

        'TITLE GRAPHICS AND FOOTERS
        'LOAD SMALL LOGO
        Try
            If LogoPicture <> "" Then
                ' Image names are joined to ConfigPath by plain concatenation, so ConfigPath has
                ' to end with its own separator.
                LogoPicture = ConfigPath + LogoPicture
            Else : LogoPicture = ConfigPath + DefaultLogoPicture
            End If
            SmallLogoPictureBox.Image = Image.FromFile(LogoPicture)
        Catch ex As Exception
            MsgBox("Logo Picture Access Error: " & ex.Message, MsgBoxStyle.Critical, "Logo Image Error")
        End Try
        'LOAD DOG STARTUP IMAGE PIC 
        Try
            If MainPicFilename <> "" Then
                MainPicFilename = ConfigPath + MainPicFilename
            Else : MainPicFilename = ConfigPath + DefaultDogPicture
            End If
            DogPictureBox.BackgroundImage = Image.FromFile(MainPicFilename)

        Catch ex As Exception
            MsgBox("Dog Picture Access Error: " & ex.Message, MsgBoxStyle.Critical, "Dog Image Error")
        End Try
        'SET DEFAULT UNAVAILABLE PIC FILENAME
        If NotAvailPicFilename <> "" Then
            NotAvailPicFilename = ConfigPath + NotAvailPicFilename
        Else : NotAvailPicFilename = ConfigPath + DefaultUnavailableDogPicture
        End If
        'SET DEFAULT PRINT LOGO
        If PrintLogoFilename <> "" Then
            PrintLogoFilename = ConfigPath + PrintLogoFilename
        Else : PrintLogoFilename = ConfigPath + DefaultPrintLogoFilename
        End If
        DateDisplayLabel.Text = Date.Today
        'LOAD BANNER AND/OR ADVERTISING LINK
        'LOAD ADVERTISING ANCHOR TEXT
        If InvokeBanner = True Then
            Try
                BannerBox1.Visible = True
                BannerBox1.BringToFront()
                CompanyLinkLabel.Visible = False
                ' Unlike the other images, the banner name gets no default when it is empty.
                BannerFileName = ConfigPath + BannerFileName
                BannerBox1.Image = Image.FromFile(BannerFileName)
            Catch ex As Exception
                MsgBox("Banner Picture Access Error: " & ex.Message, MsgBoxStyle.Critical, "Banner Image Error")
            End Try
        Else
            BannerBox1.Visible = False
            CompanyLinkLabel.Visible = True
            ' The configured link is used only when both the anchor text and the URL are present.
            ' Otherwise both are replaced together, so a default caption never points at a
            ' configured address.
            If AdAnchorText <> "" And AdURL <> "" Then
                CompanyLinkLabel.Text = AdAnchorText
            Else
                CompanyLinkLabel.Text = DefaultAdAnchorText
                AdURL = DefaultAdURL
            End If
        End If
        'LOAD FOOTER
        If ProgramFooter <> "" Then
            FooterLabel.Text = ProgramFooter
        Else : FooterLabel.Text = DefaultProgramFooter
        End If
        'load initial data
        LoadDogSelectComboBox() 'load the index file for control references
        'REGISTRATION ROUTINE
        If InvokeRegistration = True Then
            If ProgramRegistered = False Then
                With RegistrationDialog
                    .RegCode = RegistrationCode
                    .ShowOpt = InvokeOptin
                    .OptMsg = OptinAnchorText
                    .OptURL = OptinURL
                    .OptHeight = OptinFormHeight
                    ' Cancelling the registration dialog ends the application. Accepting it makes
                    ' RegisterProgram persist the registered flag, so the dialog is skipped on
                    ' later starts.
                    If .ShowDialog() <> Windows.Forms.DialogResult.OK Then
                        Application.Exit()
                    Else
                        RegisterProgram()
                    End If
                End With
            End If
        End If

        DisableButtons()
        'LOAD DEFAULT INIT DISPLAY PANEL ON WHICH ALL OTHER PANELS ARE DEPENDENT
        StartPanel.BringToFront()
        StartPanel.Visible = True
        NotesPanel.SendToBack()
        NotesPanel.Visible = False
        MedPanel.SendToBack()
        MedPanel.Visible = False
        TrainPanel.SendToBack()
        TrainPanel.Visible = False
        DetailsPanel.SendToBack()
        DetailsPanel.Visible = False
        MainPanel.Focus()
    End Sub
    ''' <summary>
    ''' Reads exactly ConfigMaxVars lines into ConfigVars by position, then copies slots 0 to 22
    ''' into the named settings. The line order in the file is therefore fixed.
    ''' </summary>
    Private Sub ReadConfigFile()
        Dim i As Integer = 0
        'READ FILE TO arrConfigvars
        Try
            Using sr As New System.IO.StreamReader(ConfigFile)
                Dim strInput As String = ""
                ' Once the end of the file is reached, ReadLine returns Nothing, so missing
                ' trailing lines leave Nothing in their slots instead of stopping the loop.
                Do
                    strInput = sr.ReadLine
                    ConfigVars(i) = strInput
                    i = i + 1
                Loop Until i = ConfigMaxVars
                sr.Close()
            End Using
        Catch ex As Exception
            MsgBox("Configuration File Error: " & ex.Message, MsgBoxStyle.Critical, "Configuration Error")
        End Try
        ProgramName = ConfigVars(0)
        Author = ConfigVars(1)
        Copyright = ConfigVars(2)
        AdURL = ConfigVars(3)
        AdAnchorText = ConfigVars(4)
        ProgramFooter = ConfigVars(5)
        LogoPicture = ConfigVars(6)
        InvokeBanner = ConfigVars(7)
        BannerFileName = ConfigVars(8)
        BannerURL = ConfigVars(9)
        AuthorURLAnchorText = ConfigVars(10)
        AuthorURL = ConfigVars(11)
        InvokeRegistration = ConfigVars(12)
        ' Only the decoded copy goes into RegistrationCode. ConfigVars(13) keeps the encoded text,
        ' which is what RegisterProgram writes back.
        RegistrationCode = EncryptOrDecrypt(ConfigVars(13))
        AboutProgramName = ConfigVars(14)
        InvokeOptin = ConfigVars(15)
        OptinAnchorText = ConfigVars(16)
        OptinURL = ConfigVars(17)
        MainPicFilename = ConfigVars(18)
        NotAvailPicFilename = ConfigVars(19)
        PrintLogoFilename = ConfigVars(20)
        ' Slot 21 is the flag that RegisterProgram sets and the startup registration check reads.
        ProgramRegistered = ConfigVars(21)
        OptinFormHeight = ConfigVars(22)
    End Sub
    ''' <summary>
    ''' Rewrites the whole configuration file from ConfigVars with slot 21 set to True, keeping
    ''' every other line as it was read.
    ''' </summary>
    Private Sub RegisterProgram()
        Dim i As Integer = 0
        ConfigVars(21) = True
        Try
            Using sr As New System.IO.StreamWriter(ConfigFile)
                Dim strInput As String = ""
                Do
                    sr.WriteLine(ConfigVars(i))
                    i = i + 1
                Loop Until i = ConfigMaxVars
                sr.Close()

            End Using
        Catch ex As Exception
            MsgBox("Registration Error: " & ex.Message, MsgBoxStyle.Critical, "Registration Error")
        End Try
    End Sub
    ''' <summary>
    ''' Splits inString at any character found in delimiters, drops empty fields and stores each
    ''' field from ArrayCodes(1) upward. For example, "Rex||Lab|" gives ArrayCodes(1) = "Rex" and
    ''' ArrayCodes(2) = "Lab".
    ''' </summary>
    Public Function Parse(ByVal inString As Object, Optional ByVal delimiters As Object = "|")
        Dim strOutput, fieldNo, delims, inChar, inLen, x, delimNo As Object
        delims = delimiters
        inLen = Len(inString)
        For x = 1 To inLen
            inChar = Mid(CStr(inString), CInt(x), 1)
            ' InStr returns 0 when the character is not a delimiter, so delims works as a set of
            ' single characters rather than as one separator string.
            delimNo = InStr(CStr(delims), CStr(inChar))
            If delimNo = 0 Then
                strOutput = strOutput & inChar
            End If
            ' The x = inLen test flushes the last field when the text does not end in a delimiter.
            ' strOutput > "" skips the empty field between adjacent delimiters.
            If delimNo <> 0 Or x = inLen Then
                If strOutput > "" Then
                    fieldNo = fieldNo + 1
                    ' Resizing to fieldNo leaves index 0 unused, which is why callers read fields
                    ' from index 1.
                    ReDim Preserve ArrayCodes(fieldNo)
                    ArrayCodes(fieldNo) = strOutput
                    strOutput = ""
                End If
            End If
        Next
        Return (ArrayCodes)
    End Function
    Public Function StripLineFeeds(ByVal InputStr As String)
        'remove all line feeds
        Dim strReplace As Object
        ' CRLF is replaced before the lone LF and CR, so a Windows line break becomes one space
        ' instead of two. For example, "a" & vbCrLf & "b" becomes "a b".
        strReplace = InputStr.Replace(vbCrLf, " ").Replace(vbLf, " ").Replace(vbCr, " ")
        Return (strReplace)
    End Function
    ''' <summary>
    ''' Applying the function twice returns the original text, because 255 - (255 - n) = n. For
    ''' example, "A" (65) maps to code 190, and 190 maps back to 65.
    ''' </summary>
    Public Function EncryptOrDecrypt(ByVal Input As String) As String
        '****************************************************************************
        'Purpose: Simple Routine to encrypt or decrypt a string
        'Input: Any String Value
        'Returns: Encrypted or Decrypted String
        '****************************************************************************
        Dim Result As String = [String].Empty
        For Each ch As Char In Input
            Result += Chr(255 - Asc(ch))
        Next
        Return Result
    End Function
    ''' <summary>
    ''' Lines before the first section marker go to DogDetailArray. After "[MED]" or "[TRAIN]",
    ''' lines go to the matching array, and the index restarts at 0 with each marker.
    ''' </summary>
    Private Sub ReadDataFile(ByVal DataFile As String)
        Dim strDataFileName As String
        Dim strNotesFileName As String
        Dim i As Integer = 0
        Dim strTask As String = "MAIN"
        strDataFileName = DataPath + DataFile + ".dat"
        strNotesFileName = DataPath + DataFile + "Notes.dat"

        ' The arrays are rebuilt on every read, so data from the previously shown dog does not
        ' carry over. Each list section holds up to 101 entries.
        ReDim DogDetailArray(MainRecordCount + 1)
        ReDim DogMedArray(100)
        ReDim DogTrainArray(100)
        MedRecordCount = 0
        TrainRecordCount = 0

        Try
            Using sr As New System.IO.StreamReader(strDataFileName)
                Dim strIn As String = ""
                Do
                    strIn = sr.ReadLine
                    If strIn = "[MED]" Then
                        strTask = "MED"
                        i = 0
                    ElseIf strIn = "[TRAIN]" Then
                        strTask = "TRAIN"
                        i = 0
                    ElseIf strIn = "[NOTES]" Then
                        strTask = "NOTES"
                        i = 0
                    ElseIf strTask = "MAIN" Then
                        DogDetailArray(i) = strIn
                        i = i + 1
                    ElseIf strTask = "MED" Then
                        DogMedArray(i) = strIn
                        MedRecordCount = MedRecordCount + 1
                        i = i + 1
                    ElseIf strTask = "TRAIN" Then
                        If strIn <> "" Then
                            DogTrainArray(i) = strIn
                            TrainRecordCount = TrainRecordCount + 1
                            i = i + 1
                        End If
                    End If
                Loop Until strIn Is Nothing
                sr.Close()
            End Using
            ' The notes are kept in the separate "Notes.dat" file and loaded straight into the
            ' Notes control as plain text.
            Notes.LoadFile(strNotesFileName, RichTextBoxStreamType.PlainText)
        Catch ex As Exception
            MsgBox("Database File Error: " & ex.Message, MsgBoxStyle.Critical, "Data Error")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the main record, then the MED and TRAIN sections, dropping list entries that were
    ''' cleared. It then reloads the file so the arrays and counts match what was written.
    ''' </summary>
    Private Sub WriteDataFile(ByVal Filename As String)
        'the below loop will re-write the data file in the appropriate order
        'this will delete unwanted entries
        Dim strDataFileName As String
        Dim strNotesFileName As String
        Dim i As Integer = 0
        Dim delCnt As Integer = 0
        Dim arrMedString() As Object
        strDataFileName = DataPath + Filename + ".dat"
        strNotesFileName = DataPath + Filename + "Notes.dat"
        ' When no dog is selected, nothing is written.
        If CurrentDog <> "" Then
            Try
                Using sw As New System.IO.StreamWriter(strDataFileName)
                    Do
                        sw.WriteLine(DogDetailArray(i))
                        i = i + 1
                    Loop Until i = MainRecordCount
                    sw.WriteLine("[MED]")
                    If MedRecordCount <> 0 Then
                        i = 0
                        delCnt = 0
                        Do
                            arrMedString = Parse(DogMedArray(i), "|")
                            ' An entry is dropped only when its second, third and fourth fields
                            ' are all "~". For example, "d|~|~|~|x" is removed, while "d|~|5|~|x"
                            ' is kept.
                            If arrMedString(2) <> "~" Or arrMedString(3) <> "~" Or arrMedString(4) <> "~" Then
                                sw.WriteLine(DogMedArray(i))
                            Else : delCnt = delCnt + 1
                            End If
                            i = i + 1
                        Loop Until i = MedRecordCount
                    End If
                    sw.WriteLine("[TRAIN]")
                    If TrainRecordCount <> 0 Then
                        i = 0
                        delCnt = 0
                        Do
                            arrMedString = Parse(DogTrainArray(i), "|")
                            If arrMedString(2) <> "~" Or arrMedString(3) <> "~" Or arrMedString(4) <> "~" Then
                                sw.WriteLine(DogTrainArray(i))
                            Else : delCnt = delCnt + 1
                            End If
                            i = i + 1
                        Loop Until i = TrainRecordCount
                    End If
                    sw.Close()
                End Using
                'Write Notes File
                Notes.SaveFile(strNotesFileName, RichTextBoxStreamType.PlainText)
                'read newly rewritten data file
                ReadDataFile(Filename)
            Catch ex As Exception
                MsgBox("Database File Write Error: " & ex.Message, MsgBoxStyle.Critical, "Database Error")
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Creates a new dog's record with the name line, 26 "No Entry" placeholder lines and two empty
    ''' sections, plus an empty notes file.
    ''' </summary>
    Private Sub CreateNewDataFile(ByVal Filename As String)
        Dim strDataFileName As String
        Dim strNotesFileName As String
        Dim i As Integer = 0

        strDataFileName = DataPath + Filename + ".dat"
        strNotesFileName = DataPath + Filename + "Notes.dat"
        Try
            Using sw As New System.IO.StreamWriter(strDataFileName)
                sw.WriteLine(CurrentDog)
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("No Entry")
                sw.WriteLine("[MED]")
                ' The last marker is written without a line ending, so the file ends with the
                ' TRAIN section.
                sw.Write("[TRAIN]")
                sw.Close()
            End Using
            ' Opening and closing a writer is enough to create an empty notes file, which
            ' ReadDataFile later loads.
            Using sw As New System.IO.StreamWriter(strNotesFileName)
                sw.Close()
            End Using
        Catch ex As Exception
            MsgBox("Database File Creation Error: " & ex.Message, MsgBoxStyle.Critical, "Database Error")
        End Try
    End Sub

    ''' <summary>
    ''' Adds the first "|"-separated field of each non-empty index line to DogSelectComboBox.
    ''' </summary>
    Private Sub LoadDogSelectComboBox()
        Dim Arr() As Object
        Try
            Using sr As New System.IO.StreamReader(IndexFile)
                Dim strCodeList As String = ""
                Do While Not (strCodeList Is Nothing)
                    strCodeList = sr.ReadLine
                    ' The final ReadLine returns Nothing, which VB compares as an empty string, so
                    ' it is skipped rather than parsed.
                    If strCodeList <> "" Then
                        Arr = Parse(strCodeList, "|")
                        ' Arr(1) is the first field, because Parse starts filling at index 1.
                        Me.DogSelectComboBox.Items.Add(Arr(1))
                    End If
                Loop
                sr.Close()
            End Using
        Catch ex As Exception
            MsgBox("Index File Error: " & ex.Message, MsgBoxStyle.Critical, "Index Error")
        End Try
    End Sub
End Class
