Imports System.IO
Imports System.Text
Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Globalization

''' <summary>
''' Writes a PDF file page by page for the reports: standard PDF fonts, a BMP logo, text, lines
''' and boxes. Positions and sizes are given in the ScaleMode unit, measured from the page's
''' bottom left corner (plus Margin), with y rising up the page.
''' </summary>
Public Class clsPDFCreator

    Public Enum pdfScaleMode
        pdfCentimeter
    End Enum

    Public Enum pdfPaperSize
        pdfA4
    End Enum

    Public Enum pdfPageOrientation
        pdfPortrait
    End Enum

    Public Enum pdfFontStyle
        pdfNormal
        pdfItalic
        pdfBold
        pdfBoldItalic
    End Enum

    Public Enum pdfColorSpace
        pdfRGB
    End Enum

    Public Enum pdfTextAlign
        pdfAlignLeft
        pdfCenter
        pdfAlignRight
    End Enum

    Public Enum pdfPathOptions
        Stroked
    End Enum

    Public Property Title As String = ""
    ' Centimetres, A4 and portrait are the only settings the reports use, and the ones written.
    Public Property ScaleMode As pdfScaleMode = pdfScaleMode.pdfCentimeter
    Public Property PaperSize As pdfPaperSize = pdfPaperSize.pdfA4
    Public Property Orientation As pdfPageOrientation = pdfPageOrientation.pdfPortrait
    Public Property Margin As Double = 0
    ' When set, page contents and images are written with the ASCII85Decode filter.
    Public Property EncodeASCII85 As Boolean = False

    ' Character widths (1/1000 em) of the standard fonts for the characters 32 to 126.
    Private Shared ReadOnly TimesRomanWidths() As Integer = {250, 333, 408, 500, 500, 833, 778, 180, 333, 333, 500, 564, 250, 333, 250, 278, 500, 500, 500, 500, 500, 500, 500, 500, 500, 500, 278, 278, 564, 564, 564, 444, 921, 722, 667, 667, 722, 611, 556, 722, 722, 333, 389, 722, 611, 889, 722, 722, 556, 722, 667, 556, 611, 722, 722, 944, 722, 722, 611, 333, 278, 333, 469, 500, 333, 444, 500, 444, 500, 444, 333, 500, 500, 278, 278, 500, 278, 778, 500, 500, 500, 500, 333, 389, 278, 500, 500, 722, 500, 500, 444, 480, 200, 480, 541}
    Private Shared ReadOnly TimesBoldWidths() As Integer = {250, 333, 555, 500, 500, 1000, 833, 278, 333, 333, 500, 570, 250, 333, 250, 278, 500, 500, 500, 500, 500, 500, 500, 500, 500, 500, 333, 333, 570, 570, 570, 500, 930, 722, 667, 722, 722, 667, 611, 778, 778, 389, 500, 778, 667, 944, 722, 778, 611, 778, 722, 556, 667, 722, 722, 1000, 722, 722, 667, 333, 278, 333, 581, 500, 333, 500, 556, 444, 556, 444, 333, 500, 556, 278, 333, 556, 278, 833, 556, 500, 556, 556, 444, 389, 333, 556, 500, 722, 500, 500, 444, 394, 220, 394, 520}
    Private Shared ReadOnly TimesBoldItalicWidths() As Integer = {250, 389, 555, 500, 500, 833, 778, 278, 333, 333, 500, 570, 250, 333, 250, 278, 500, 500, 500, 500, 500, 500, 500, 500, 500, 500, 333, 333, 570, 570, 570, 500, 832, 667, 667, 667, 722, 667, 667, 722, 778, 389, 500, 667, 611, 889, 722, 722, 611, 722, 667, 556, 611, 722, 667, 889, 667, 611, 611, 333, 278, 333, 570, 500, 333, 500, 500, 444, 500, 444, 333, 500, 556, 278, 278, 500, 278, 778, 556, 500, 500, 500, 389, 389, 278, 556, 444, 667, 500, 444, 389, 348, 220, 348, 570}
    Private Shared ReadOnly HelveticaWidths() As Integer = {278, 278, 355, 556, 556, 889, 667, 191, 333, 333, 389, 584, 278, 333, 278, 278, 556, 556, 556, 556, 556, 556, 556, 556, 556, 556, 278, 278, 584, 584, 584, 556, 1015, 667, 667, 722, 722, 667, 611, 778, 722, 278, 500, 667, 556, 833, 722, 778, 667, 778, 722, 667, 611, 722, 667, 944, 667, 667, 611, 278, 278, 278, 469, 556, 333, 556, 556, 500, 556, 556, 278, 556, 556, 222, 222, 500, 222, 833, 556, 556, 556, 556, 333, 500, 278, 556, 500, 722, 500, 500, 500, 334, 260, 334, 584}

    Private PDFFile As FileStream
    Private Offsets As New List(Of Long)        'File offset of each object, by object number - 1
    Private PageObjects As New List(Of Integer)
    Private Fonts As New Dictionary(Of String, Object())   'Name -> {resource name, object, widths}
    Private Images As New Dictionary(Of String, Object())  'Name -> {resource name, object}
    Private PageContent As StringBuilder                   'Nothing when no page is open
    Private PagesObject, ResourcesObject As Integer

    ''' <summary>
    ''' Creates the file and writes the header; the page tree and shared resources are written
    ''' by ClosePDFFile.
    ''' </summary>
    Public Sub InitPDFFile(ByVal FileName As String)
        PDFFile = New FileStream(FileName, FileMode.Create, FileAccess.Write)
        WriteString("%PDF-1.4" & vbLf & "%" & ChrW(226) & ChrW(227) & ChrW(207) & ChrW(211) & vbLf)
        PagesObject = NewObject()
        ResourcesObject = NewObject()
    End Sub

    ''' <summary>
    ''' TrueType fonts are not embedded: the standard PDF font of the same family and style
    ''' takes their place.
    ''' </summary>
    Public Sub LoadFont(ByVal Name As String, ByVal FontName As String, ByVal Style As pdfFontStyle)
        LoadFontStandard(Name, FontName, Style)
    End Sub

    ''' <summary>
    ''' Maps Times New Roman, Courier New and Arial (any other family) to Times, Courier and
    ''' Helvetica, and registers the font under Name for DrawText.
    ''' </summary>
    Public Sub LoadFontStandard(ByVal Name As String, ByVal FontName As String, ByVal Style As pdfFontStyle)
        Dim BaseFont As String
        Dim Widths() As Integer
        If FontName.StartsWith("Times", StringComparison.OrdinalIgnoreCase) Then
            BaseFont = New String() {"Times-Roman", "Times-Italic", "Times-Bold", "Times-BoldItalic"}(Style)
            ' Times-Italic is measured with the upright widths, which differ little.
            Widths = New Integer()() {TimesRomanWidths, TimesRomanWidths, TimesBoldWidths, TimesBoldItalicWidths}(Style)
        ElseIf FontName.StartsWith("Courier", StringComparison.OrdinalIgnoreCase) Then
            BaseFont = New String() {"Courier", "Courier-Oblique", "Courier-Bold", "Courier-BoldOblique"}(Style)
            Widths = Nothing    'Every Courier character is 600 wide
        Else
            BaseFont = New String() {"Helvetica", "Helvetica-Oblique", "Helvetica-Bold", "Helvetica-BoldOblique"}(Style)
            ' The bold Helvetica faces are measured with the regular widths.
            Widths = HelveticaWidths
        End If
        Dim Obj As Integer = NewObject()
        WriteObject(Obj, "<< /Type /Font /Subtype /Type1 /BaseFont /" & BaseFont & " /Encoding /WinAnsiEncoding >>")
        Fonts(Name) = New Object() {"F" & Obj, Obj, Widths}
    End Sub

    ''' <summary>
    ''' Reads a bitmap file and writes it as an RGB image that DrawImg places under Name.
    ''' </summary>
    Public Sub LoadImgFromBMPFile(ByVal Name As String, ByVal FileName As String, ByVal ColorSpace As pdfColorSpace)
        Dim Samples() As Byte
        Dim ImgWidth, ImgHeight As Integer
        Using Bmp As New Bitmap(FileName)
            ImgWidth = Bmp.Width
            ImgHeight = Bmp.Height
            Dim Data As BitmapData = Bmp.LockBits(New System.Drawing.Rectangle(0, 0, ImgWidth, ImgHeight), ImageLockMode.ReadOnly, PixelFormat.Format24bppRgb)
            Dim Row(Data.Stride - 1) As Byte
            ReDim Samples(ImgWidth * ImgHeight * 3 - 1)
            For y As Integer = 0 To ImgHeight - 1
                Runtime.InteropServices.Marshal.Copy(Data.Scan0 + y * Data.Stride, Row, 0, Data.Stride)
                For x As Integer = 0 To ImgWidth - 1
                    ' Bitmap rows hold blue, green, red; PDF samples are red, green, blue.
                    Samples((y * ImgWidth + x) * 3) = Row(x * 3 + 2)
                    Samples((y * ImgWidth + x) * 3 + 1) = Row(x * 3 + 1)
                    Samples((y * ImgWidth + x) * 3 + 2) = Row(x * 3)
                Next
            Next
            Bmp.UnlockBits(Data)
        End Using
        Dim Obj As Integer = NewObject()
        WriteStreamObject(Obj, "/Type /XObject /Subtype /Image /Width " & ImgWidth & " /Height " & ImgHeight & _
                          " /ColorSpace /DeviceRGB /BitsPerComponent 8", Samples)
        Images(Name) = New Object() {"Im" & Obj, Obj}
    End Sub

    Public Sub BeginPage()
        PageContent = New StringBuilder
    End Sub

    ''' <summary>
    ''' Writes the open page; with no page open (a report that just ended a full page) it does
    ''' nothing, so no blank page is added.
    ''' </summary>
    Public Sub EndPage()
        If PageContent Is Nothing Then Exit Sub
        Dim Contents As Integer = NewObject()
        WriteStreamObject(Contents, "", Latin1(PageContent.ToString))
        Dim Page As Integer = NewObject()
        WriteObject(Page, "<< /Type /Page /Parent " & PagesObject & " 0 R /Resources " & ResourcesObject & _
                    " 0 R /Contents " & Contents & " 0 R >>")
        PageObjects.Add(Page)
        PageContent = Nothing
    End Sub

    ''' <summary>
    ''' Writes the page tree, the fonts and images all pages share, the title, the cross
    ''' reference table and the trailer, then closes the file.
    ''' </summary>
    Public Sub ClosePDFFile()
        Dim Res As New StringBuilder("<< /ProcSet [/PDF /Text /ImageC] /Font <<")
        For Each f In Fonts.Values
            Res.Append(" /" & f(0) & " " & f(1) & " 0 R")
        Next
        Res.Append(" >> /XObject <<")
        For Each i In Images.Values
            Res.Append(" /" & i(0) & " " & i(1) & " 0 R")
        Next
        WriteObject(ResourcesObject, Res.ToString & " >> >>")

        Dim Kids As New StringBuilder
        For Each p In PageObjects
            Kids.Append(p & " 0 R ")
        Next
        WriteObject(PagesObject, "<< /Type /Pages /Kids [" & Kids.ToString.TrimEnd & "] /Count " & PageObjects.Count & _
                    " /MediaBox [0 0 " & Num(PageWidth) & " " & Num(PageHeight) & "] >>")

        Dim Info As Integer = NewObject()
        WriteObject(Info, "<< /Title (" & Escape(Title) & ") /CreationDate (D:" & Now.ToString("yyyyMMddHHmmss") & ") >>")
        Dim Catalog As Integer = NewObject()
        WriteObject(Catalog, "<< /Type /Catalog /Pages " & PagesObject & " 0 R >>")

        Dim XRef As Long = PDFFile.Position
        Dim Table As New StringBuilder("xref" & vbLf & "0 " & (Offsets.Count + 1) & vbLf & "0000000000 65535 f " & vbLf)
        For Each o In Offsets
            Table.Append(o.ToString("0000000000") & " 00000 n " & vbLf)
        Next
        Table.Append("trailer" & vbLf & "<< /Size " & (Offsets.Count + 1) & " /Root " & Catalog & " 0 R /Info " & Info & " 0 R >>" & vbLf)
        Table.Append("startxref" & vbLf & XRef & vbLf & "%%EOF" & vbLf)
        WriteString(Table.ToString)
        PDFFile.Close()
    End Sub

    ''' <summary>
    ''' Places the image loaded under Name with its bottom left corner at x, y. An image whose
    ''' load failed is left out, so the rest of the report is still drawn.
    ''' </summary>
    Public Sub DrawImg(ByVal Name As String, ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double)
        If Not Images.ContainsKey(Name) Then Exit Sub
        PageContent.Append("q " & Num(Width * Scale) & " 0 0 " & Num(Height * Scale) & " " & Num(PosX(x)) & " " & Num(PosY(y)) & _
                           " cm /" & Images(Name)(0) & " Do Q" & vbLf)
    End Sub

    ''' <summary>
    ''' Sets the text and fill colour from a VB RGB() value.
    ''' </summary>
    Public Sub SetColorFill(ByVal Color As Integer)
        PageContent.Append(RGBColor(Color) & " rg" & vbLf)
    End Sub

    Public Sub SetColorStroke(ByVal Color As Integer)
        PageContent.Append(RGBColor(Color) & " RG" & vbLf)
    End Sub

    Public Sub SetLineCap(ByVal Cap As Integer)
        PageContent.Append(Cap & " J" & vbLf)
    End Sub

    Public Sub SetLineWidth(ByVal Width As Double)
        PageContent.Append(Num(Width * Scale) & " w" & vbLf)
    End Sub

    Public Sub MoveTo(ByVal x As Double, ByVal y As Double)
        PageContent.Append(Num(PosX(x)) & " " & Num(PosY(y)) & " m" & vbLf)
    End Sub

    Public Sub LineTo(ByVal x As Double, ByVal y As Double, ByVal Options As pdfPathOptions)
        PageContent.Append(Num(PosX(x)) & " " & Num(PosY(y)) & " l S" & vbLf)
    End Sub

    ''' <summary>
    ''' Draws Text with its baseline at y in the font loaded under FontName. Left alignment starts
    ''' the text at x and right alignment ends it at x; centred text is centred on the line that
    ''' runs from x to the same distance from the right page edge. Rotation is in degrees,
    ''' anticlockwise about x, y.
    ''' </summary>
    Public Sub DrawText(ByVal x As Double, ByVal y As Double, ByVal Text As String, ByVal FontName As String, _
                        ByVal FontSize As Double, ByVal Align As pdfTextAlign, ByVal Rotation As Double)
        If Not Fonts.ContainsKey(FontName) Then Throw New ArgumentException("Font '" & FontName & "' is not loaded.")
        Dim Font() As Object = Fonts(FontName)
        Dim Shift As Double = 0
        Select Case Align
            Case pdfTextAlign.pdfAlignRight
                Shift = -TextWidth(Text, Font(2), FontSize)
            Case pdfTextAlign.pdfCenter
                Dim LineWidth As Double = PageWidth / Scale - 2 * Margin - 2 * x
                Shift = (LineWidth - TextWidth(Text, Font(2), FontSize)) / 2
        End Select
        Dim Cos As Double = Math.Cos(Rotation * Math.PI / 180)
        Dim Sin As Double = Math.Sin(Rotation * Math.PI / 180)
        PageContent.Append("BT /" & Font(0) & " " & Num(FontSize) & " Tf " & Num(Cos) & " " & Num(Sin) & " " & Num(-Sin) & " " & Num(Cos) & " " & _
                           Num(PosX(x) + Shift * Scale * Cos) & " " & Num(PosY(y) + Shift * Scale * Sin) & " Tm (" & Escape(Text) & ") Tj ET" & vbLf)
    End Sub

    ''' <summary>
    ''' Draws a box Width by Height with its bottom left corner at x, y, turned by Rotation
    ''' degrees about that corner.
    ''' </summary>
    Public Sub Rectangle(ByVal x As Double, ByVal y As Double, ByVal Width As Double, ByVal Height As Double, _
                         ByVal Options As pdfPathOptions, ByVal Rotation As Double)
        Dim Cos As Double = Math.Cos(Rotation * Math.PI / 180)
        Dim Sin As Double = Math.Sin(Rotation * Math.PI / 180)
        PageContent.Append("q " & Num(Cos) & " " & Num(Sin) & " " & Num(-Sin) & " " & Num(Cos) & " " & Num(PosX(x)) & " " & Num(PosY(y)) & _
                           " cm 0 0 " & Num(Width * Scale) & " " & Num(Height * Scale) & " re S Q" & vbLf)
    End Sub

    ' Points per ScaleMode unit: centimetres, the only mode the reports use.
    Private Const Scale As Double = 72 / 2.54
    ' The A4 page (210 x 297 mm) in points, the only paper size the reports use.
    Private Const PageWidth As Double = 595.28
    Private Const PageHeight As Double = 841.89

    Private Function PosX(ByVal x As Double) As Double
        Return (x + Margin) * Scale
    End Function

    Private Function PosY(ByVal y As Double) As Double
        Return (y + Margin) * Scale
    End Function

    ' Width of Text in the ScaleMode unit; characters outside 32 to 126 are measured as an "n".
    Private Function TextWidth(ByVal Text As String, ByVal Widths() As Integer, ByVal FontSize As Double) As Double
        Dim Total As Integer = 0
        For Each c As Char In Text
            If Widths Is Nothing Then
                Total += 600
            ElseIf AscW(c) >= 32 AndAlso AscW(c) <= 126 Then
                Total += Widths(AscW(c) - 32)
            Else
                Total += Widths(AscW("n") - 32)
            End If
        Next
        Return Total / 1000 * FontSize / Scale
    End Function

    Private Shared Function RGBColor(ByVal Color As Integer) As String
        Return Num((Color And &HFF) / 255) & " " & Num((Color >> 8 And &HFF) / 255) & " " & Num((Color >> 16 And &HFF) / 255)
    End Function

    Private Shared Function Num(ByVal Value As Double) As String
        Return Math.Round(Value, 3).ToString("0.###", CultureInfo.InvariantCulture)
    End Function

    ' Escapes a PDF string; characters outside Latin-1 become "?".
    Private Shared Function Escape(ByVal Text As String) As String
        Dim Result As New StringBuilder
        For Each c As Char In Text
            If c = "(" OrElse c = ")" OrElse c = "\" Then
                Result.Append("\" & c)
            ElseIf AscW(c) > 255 Then
                Result.Append("?")
            Else
                Result.Append(c)
            End If
        Next
        Return Result.ToString
    End Function

    Private Shared Function Latin1(ByVal Text As String) As Byte()
        Dim Bytes(Text.Length - 1) As Byte
        For i As Integer = 0 To Text.Length - 1
            Bytes(i) = CByte(AscW(Text(i)) And &HFF)
        Next
        Return Bytes
    End Function

    Private Shared Function ASCII85(ByVal Data() As Byte) As Byte()
        Dim Result As New StringBuilder
        For i As Integer = 0 To Data.Length - 1 Step 4
            Dim Count As Integer = Math.Min(4, Data.Length - i)
            Dim Value As UInteger = 0
            For j As Integer = 0 To 3
                Value = Value << 8
                If j < Count Then Value = Value Or Data(i + j)
            Next
            If Value = 0 AndAlso Count = 4 Then
                Result.Append("z")
            Else
                Dim Group(4) As Char
                For j As Integer = 4 To 0 Step -1
                    Group(j) = ChrW(33 + CInt(Value Mod 85UI))
                    Value \= 85UI
                Next
                ' A final group of n bytes is written as its first n + 1 characters.
                Result.Append(Group, 0, Count + 1)
            End If
            If i Mod 64 = 60 Then Result.Append(vbLf)
        Next
        Result.Append("~>")
        Return Latin1(Result.ToString)
    End Function

    Private Function NewObject() As Integer
        Offsets.Add(0)
        Return Offsets.Count
    End Function

    Private Sub WriteString(ByVal Text As String)
        Dim Bytes() As Byte = Latin1(Text)
        PDFFile.Write(Bytes, 0, Bytes.Length)
    End Sub

    Private Sub WriteObject(ByVal Obj As Integer, ByVal Body As String)
        Offsets(Obj - 1) = PDFFile.Position
        WriteString(Obj & " 0 obj" & vbLf & Body & vbLf & "endobj" & vbLf)
    End Sub

    Private Sub WriteStreamObject(ByVal Obj As Integer, ByVal Entries As String, ByVal Data() As Byte)
        If EncodeASCII85 Then
            Data = ASCII85(Data)
            Entries &= " /Filter /ASCII85Decode"
        End If
        Offsets(Obj - 1) = PDFFile.Position
        WriteString(Obj & " 0 obj" & vbLf & "<< " & Entries.Trim & " /Length " & Data.Length & " >>" & vbLf & "stream" & vbLf)
        PDFFile.Write(Data, 0, Data.Length)
        WriteString(vbLf & "endstream" & vbLf & "endobj" & vbLf)
    End Sub

End Class
