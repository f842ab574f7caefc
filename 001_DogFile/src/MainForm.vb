' Holds the designer-side state of the main window. It releases designer components on disposal
' and declares the training-entry controls. It also sets up the per-instance fields the form's
' logic reads: folder and file paths under the startup folder, configuration slots with fallback
' defaults, record arrays and record position counters. Field initializers run before the
' constructor body, so every path and default is already set when InitializeComponent builds the
' controls.
Imports System.IO
Imports System.IO.Stream

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws. The container is released only when disposing is True, that is, on an
        ' explicit Dispose call.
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

    ''' <summary>
    ''' Two parallel sets of training-entry controls, told apart by the suffixes 1 and 2. Each set
    ''' has a date picker, session, notes and commands boxes and a remove button. WithEvents lets
    ''' handlers bind to these fields with Handles clauses.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TrainRemoveButton2 As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents TrainCommandsTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TrainNotesTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TrainSessionTextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TrainDateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents TrainRemoveButton1 As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents TrainCommandsTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TrainNotesTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TrainSessionTextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TrainDateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents MedRecordCountLabel As System.Windows.Forms.Label
    Friend WithEvents BannerBox1 As System.Windows.Forms.PictureBox

    Dim CurrentDog As String = ""
    ''' <summary>
    ''' Replace applies only to the literal, not to StartupPath. The backslashes in "\database\"
    ''' become the platform separator, while the startup folder is kept exactly as returned; the
    ''' next two paths work the same way.
    ''' </summary>
    Dim DataPath As String = Application.StartupPath & "\database\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Dim ImagePath As String = Application.StartupPath & "\images\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Dim ConfigPath As String = Application.StartupPath & "\config\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Dim ConfigFile As String = ConfigPath & "config.dat"
    ''' <summary>
    ''' ConfigMaxVars must stay declared above ConfigVars because initializers run in declaration
    ''' order. If it sat below, the bound would read 0 and give ConfigVars(0 To -1), an empty array.
    ''' At 23 the array holds indices 0 through 22.
    ''' </summary>
    Dim ConfigMaxVars As Integer = 23
    Dim ConfigVars(0 To ConfigMaxVars - 1) As String
    Dim ProgramName As String
    Dim Author As String
    Dim Copyright As String
    Dim AuthorURL As String
    Dim AuthorURLAnchorText As String
    Dim ProgramFooter As String
    Dim LogoPicture As String
    Dim BannerFileName As String
    Dim BannerURL As String
    Dim AdAnchorText As String
    Dim AdURL As String
    Dim RegistrationCode As String
    Dim AboutProgramName As String
    Dim OptinFormHeight As String
    Dim OptinAnchorText As String
    Dim OptinURL As String
    Dim MainPicFilename As String
    Dim NotAvailPicFilename As String
    Dim PrintLogoFilename As String
    Dim InvokeBanner As Boolean
    Dim InvokeRegistration As Boolean
    Dim InvokeOptin As Boolean
    Dim ProgramRegistered As Boolean
    ''' <summary>
    ''' Fallback values for the configurable strings declared above, including the names of the
    ''' image files expected in the images folder.
    ''' </summary>
    Dim DefaultProgramName As String = "Dog File Pro"
    Dim DefaultAboutProgramName As String = "Dog File Pro 1.0"
    Dim DefaultAuthor As String = "Sample Works"
    Dim DefaultCopyright As String = "Copyright 2010 - 2011"
    Dim DefaultAuthorURL As String = "http://www.vendor-site.example"
    Dim DefaultAuthorURLAnchorText As String = "www.vendor-site.example"
    Dim DefaultProgramFooter As String = "Copyright 2011 - Example Labs"
    Dim DefaultLogoPicture As String = "smalllogo.jpg"
    Dim DefaultAdAnchorText As String = "Free Dog Leash Training Guide"
    Dim DefaultAdURL As String = "http://www.petguide.example/guide.html"
    Dim DefaultDogPicture As String = "dog.jpg"
    Dim DefaultUnavailableDogPicture As String = "unavailabledog.jpg"
    Dim DefaultPrintLogoFilename As String = "printlogo.bmp"
    ''' <summary>
    ''' IndexPath resolves to the same folder as DataPath, so index.dat sits beside the other
    ''' database files.
    ''' </summary>
    Dim IndexPath As String = Application.StartupPath & "\database\".Replace("\"c, IO.Path.DirectorySeparatorChar)
    Dim IndexFile As String = IndexPath & "index.dat"

    Dim ArrayCodes()
    Dim DogDetailArray() As String
    Dim DogMedArray() As String
    Dim DogTrainArray() As String
    ''' <summary>
    ''' MainRecordCount is fixed at 26. The medical and training location/count pairs each start at
    ''' zero for their matching array.
    ''' </summary>
    Dim MainRecordCount As Integer = 26
    Dim MedRecordLocation As Integer = 0
    Dim MedRecordCount As Integer = 0
    Dim TrainRecordLocation As Integer = 0
    Dim TrainRecordCount As Integer = 0

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
