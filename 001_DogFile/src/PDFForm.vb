''' <summary>
''' Modal dialog whose AxAcroPDF1 control displays the generated report.
''' </summary>
Public Class PDFForm

End Class
