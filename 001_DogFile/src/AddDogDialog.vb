' A dialog that takes a dog name and an optional picture, and rejects an empty name or one already
' listed in the index file. The name check reads the index file line by line and splits each line
' with Parse, which writes its fields into the class-level ArrayCodes array. A chosen picture is
' copied into the images folder beside the program.
Imports System.IO
Public Class AddDogDialog

    Dim PicFile As String = ""
    Public AddError As Boolean = False
    Dim ArrayCodes() 'Array used to store data
    ''' <summary>
    ''' The Replace binds to the string literal, so only the folder part becomes the platform's
    ''' separator; the startup path is used as given.
    ''' </summary>
    Private ImagePath As String = Application.StartupPath + "\images\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Private IndexPath As String = Application.StartupPath + "\database\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Private IndexFile As String = IndexPath + "index.dat"  'Index Filename
    Private Sub AddDogDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        NameTextBox.Text = ""
        PicFileTextBox.Text = ""
        NameTextBox.Focus()

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' When the form is shown modally, setting DialogResult closes it even if the checks below
        ' fail, so AddError is what tells the caller whether the entry was rejected.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

        AddError = False
        If NameTextBox.Text = "" Then
            Beep()
            AddError = True
            MsgBox("ERROR - No Dog Name Was Entered", MsgBoxStyle.Critical, "Entry Error")
        ElseIf DuplicateDogEntry(NameTextBox.Text) Then
            Beep()
            AddError = True
            MsgBox("ERROR - The Dog Entry '" & NameTextBox.Text & "' Already Exists in the Database.", MsgBoxStyle.Critical, "Entry Error")
        Else
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub AddPicButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddPicButton.Click

        OpenFileDialog1.FileName = ""
        OpenFileDialog1.Multiselect = False
        OpenFileDialog1.Filter = "Jpeg|*.jpg|Gif|*.gif|Jpeg|*.jpeg|Bitmap|*.bmp"
        OpenFileDialog1.RestoreDirectory = True
        OpenFileDialog1.Title = "Browse"

        If OpenFileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Try
                ' The copy replaces any same-named image. A picture chosen from the images folder
                ' is there already and is not copied onto itself.
                If OpenFileDialog1.FileName <> ImagePath + IO.Path.GetFileName(OpenFileDialog1.FileName) Then
                    System.IO.File.Copy(OpenFileDialog1.FileName, ImagePath + IO.Path.GetFileName(OpenFileDialog1.FileName), True)
                End If
                ' The box keeps the full path of the chosen source file, not the path of the copy
                ' in the images folder.
                PicFileTextBox.Text = OpenFileDialog1.FileName
            Catch ex As Exception
                MsgBox("Image File Copy Error: " & ex.Message, MsgBoxStyle.Critical, "Copy Error")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each call overwrites ArrayCodes from index 1, so the returned array is the same object the
    ''' next call changes.
    ''' </summary>
    Function Parse(ByVal inString, Optional ByVal delimiters = "|")
        'Splits inString at the delimiters; empty fields are skipped
        'Returns the array of parsed fields, starting at index 1

        Dim LocalString
        Dim TempArray
        Dim Count
        Dim InBufferPlace
        Dim Bracket
        Dim LengthOfString
        Dim DelimiterPosition
        Dim SearchChar
        Dim HoldString

        LengthOfString = Len(inString)
        For InBufferPlace = 1 To LengthOfString
            SearchChar = Mid(inString, InBufferPlace, 1)
            ' Any single character of delimiters ends a field, so "|," splits at both pipes and
            ' commas.
            DelimiterPosition = InStr(delimiters, SearchChar)
            If DelimiterPosition = 0 Then 'Not Found
                LocalString = LocalString & SearchChar
            End If
            ' The last character also ends a field, so "Rex|rex.jpg" gives ArrayCodes(1) = "Rex"
            ' and ArrayCodes(2) = "rex.jpg", while "a||b" gives just "a" and "b".
            If DelimiterPosition <> 0 Or InBufferPlace = LengthOfString Then
                If LocalString > "" Then

                    Count = Count + 1 'Counts the number of parsable fields
                    ' Preserve keeps the fields already stored; the array ends with Count + 1
                    ' slots, and slot 0 is unused.
                    ReDim Preserve ArrayCodes(Count)
                    ArrayCodes(Count) = LocalString
                    LocalString = ""
                End If
            End If
        Next InBufferPlace

        Parse = ArrayCodes
    End Function

    Private Function DuplicateDogEntry(ByVal DogName As String) As Boolean
        'Function that check if a dog name is a duplicate of an existing record
        'Input: Name of the dog - String
        'Returns: true if already in the database; false if not
        Dim Dogs() 'to store the Parse() results

        DuplicateDogEntry = False
        Try
            Using DBReader As New System.IO.StreamReader(IndexFile)
                Dim InputString As String = ""
                Do
                    InputString = DBReader.ReadLine
                    ' At end of file ReadLine returns Nothing, which VB compares as equal to "",
                    ' so that last pass skips parsing and the loop then stops.
                    If InputString <> "" Then
                        Dogs = Parse(InputString, "|")
                        ' Only the first field of each index line, the dog name, is compared.
                        If Dogs(1).ToUpper = DogName.ToUpper Then
                            DuplicateDogEntry = True
                            Exit Function
                        End If
                    End If
                Loop Until InputString Is Nothing
                DBReader.Close()
            End Using
        Catch ex As Exception
            ' A missing or unreadable index file leaves the result False, so the name is accepted
            ' after the message.
            MsgBox("Index File Read Error: " & ex.Message, MsgBoxStyle.Critical, "Index Error")
        End Try
    End Function

End Class
