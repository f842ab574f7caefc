Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Xunit

' The tests share the dialogs' default instances and the open-forms list: one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' DogFile's main window on a program folder of its own (config\ as shipped, an empty database\
''' index, images\), with the dialogs it opens answered in the order the test queues them.
''' </summary>
Friend Class DogFileRun
    Implements IDisposable

    Friend ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "dogfile-" & Guid.NewGuid().ToString("N"))
    Friend ReadOnly Form As DogFile.MainForm
    ''' <summary>Titles of the dialogs the program opened, in order.</summary>
    Friend ReadOnly Seen As New List(Of String)
    Private ReadOnly Steps As New Queue(Of Action(Of Form))
    Private ReadOnly Answered As New List(Of Form)
    Private WithEvents Clock As New Timer With {.Interval = 50}

    Sub New(Optional registered As Boolean = True)
        Directory.CreateDirectory(Path.Combine(Home, "config"))
        For Each f In Directory.GetFiles(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "config"))
            File.Copy(f, Path.Combine(Home, "config", Path.GetFileName(f)))
        Next
        Directory.CreateDirectory(Path.Combine(Home, "images"))
        Directory.CreateDirectory(Path.Combine(Home, "database"))
        File.WriteAllText(Data("index.dat"), "")
        If registered Then
            ' a registered config of the test's own: the shipped one with its flag (line 22) set
            Dim lines = File.ReadAllLines(Config)
            lines(21) = "True"
            File.WriteAllLines(Config, lines)
        End If
        ' the records' dates are read back as dd/mm/yyyy
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Form = New DogFile.MainForm()
        Rebase(Form)
        Global.DogFile.My.MyProject.Forms.AddDogDialog = Nothing
        Rebase(Global.DogFile.My.MyProject.Forms.AddDogDialog)
        Clock.Start()
    End Sub

    Friend ReadOnly Property Config As String
        Get
            Return Path.Combine(Home, "config", "config.dat")
        End Get
    End Property

    Friend Function Data(name As String) As String
        Return Path.Combine(Home, "database", name)
    End Function

    ''' <summary>
    ''' The program builds its folders on Application.StartupPath, here the test runner's folder:
    ''' each path field built on it is moved to Home.
    ''' </summary>
    Private Sub Rebase(target As Object)
        Dim root = Application.StartupPath
        For Each f In target.GetType().GetFields(BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim v = TryCast(f.GetValue(target), String)
            If v IsNot Nothing AndAlso v.StartsWith(root) Then f.SetValue(target, Home & v.Substring(root.Length))
        Next
    End Sub

    ''' <summary>Queues what to do with the next dialogs; one with nothing queued is dismissed.</summary>
    Sub Expect(ParamArray actions() As Action(Of Form))
        For Each a In actions
            Steps.Enqueue(a)
        Next
    End Sub

    Private Sub Clock_Tick(sender As Object, e As EventArgs) Handles Clock.Tick
        Dim top = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal AndAlso f.Visible AndAlso Not Answered.Contains(f))
        If top Is Nothing Then Return
        Answered.Add(top)
        ' a dialog shown again (the default instances are) is answered again
        RemoveHandler top.VisibleChanged, AddressOf Forget
        AddHandler top.VisibleChanged, AddressOf Forget
        Seen.Add(top.Text)
        Dim act As Action(Of Form) = If(Steps.Count > 0, Steps.Dequeue(), AddressOf Dismiss)
        ' run after this tick, so a dialog that the answer opens is answered too
        top.BeginInvoke(New MethodInvoker(Sub() act(top)))
    End Sub

    Private Sub Forget(sender As Object, e As EventArgs)
        If Not DirectCast(sender, Form).Visible Then Answered.Remove(DirectCast(sender, Form))
    End Sub

    Private Shared Sub Dismiss(f As Form)
        Dim b = Buttons(f).FirstOrDefault(Function(x) {"OK", "No", "Cancel"}.Contains(x.Text.Replace("&", "")))
        If b IsNot Nothing Then DirectCast(b, IButtonControl).PerformClick() Else f.Close()
    End Sub

    Private Shared Function Buttons(c As Control) As IEnumerable(Of Control)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(k) If(TypeOf k Is IButtonControl, {k}, Buttons(k)))
    End Function

    ''' <summary>Clicks the button of the dialog that reads text.</summary>
    Shared Sub Press(f As Form, text As String)
        DirectCast(Buttons(f).First(Function(x) x.Text.Replace("&", "") = text), IButtonControl).PerformClick()
    End Sub

    ''' <summary>Picks file in the open-file dialog.</summary>
    Shared Sub PickFile(f As Form, file As String)
        f.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = file
        Press(f, "Open")
    End Sub

    ''' <summary>Shows the main window and adds the dogs named.</summary>
    Sub Start(ParamArray dogs() As String)
        Form.Show()
        For Each d In dogs
            AddDog(d)
        Next
    End Sub

    ''' <summary>Adds a dog through Add Dog, with a picture when one is given.</summary>
    Sub AddDog(name As String, Optional picture As String = Nothing)
        Expect(Sub(d)
                   Dim dlg = DirectCast(d, DogFile.AddDogDialog)
                   dlg.NameTextBox.Text = name
                   If picture IsNot Nothing Then
                       Expect(Sub(fd) PickFile(fd, picture))
                       dlg.AddPicButton.PerformClick()
                   End If
                   dlg.OK_Button.PerformClick()
               End Sub)
        Form.AddButton.PerformClick()
    End Sub

    ''' <summary>Writes a blank picture of the given size.</summary>
    Function Picture(name As String, width As Integer, height As Integer) As String
        Dim file = Path.Combine(Home, name)
        Using b As New Drawing.Bitmap(width, height)
            b.Save(file, Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Return file
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Clock.Stop()
        If Not Form.IsDisposed Then Form.Close()
        Form.Dispose()
        With Global.DogFile.My.MyProject.Forms
            .AddDogDialog = Nothing
            .AddMedDialog = Nothing
            .AddTrainingRecord = Nothing
            .AboutBox = Nothing
            .RegistrationDialog = Nothing
        End With
        Directory.Delete(Home, True)
    End Sub

End Class
