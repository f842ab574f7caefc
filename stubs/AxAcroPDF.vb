' Stand-in for the Acrobat Reader ActiveX viewer control (AxAcroPDFLib.AxAcroPDF), which can't be
' had here: a plain control that shows which PDF file it was given instead of drawing its pages.
' DogFile compiles this file into its own assembly.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Global.AxAcroPDFLib

    Public Class AxAcroPDF
        Inherits Label
        Implements ISupportInitialize

        ' The designer's saved control state; kept, as there is no ActiveX control to hand it to.
        Public Property OcxState As AxHost.State

        Public Sub New()
            BackColor = Drawing.Color.White
            TextAlign = Drawing.ContentAlignment.MiddleCenter
        End Sub

        ''' <summary>
        ''' Shows the file's name and returns whether the file is there.
        ''' </summary>
        Public Function LoadFile(ByVal fileName As String) As Boolean
            Dim found As Boolean = IO.File.Exists(fileName)
            Text = "PDF viewer stand-in" & vbCrLf & vbCrLf & fileName & If(found, "", vbCrLf & "(file not found)")
            Return found
        End Function

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub

    End Class

End Namespace
