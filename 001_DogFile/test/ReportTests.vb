Imports System.IO
Imports System.Text.RegularExpressions
Imports System.Windows.Forms
Imports Xunit

Public Class ReportTests

    ''' <summary>
    ''' Checks the file is a well formed PDF (header, every cross reference entry pointing at its
    ''' object, the page tree's count matching its pages, trailer) and returns the text drawn on
    ''' each page, one string per page, with "|" between the pieces.
    ''' </summary>
    Private Shared Function ReadPdf(file As String) As String()
        ' Code page 28591 maps each byte to one character, so string offsets equal the byte
        ' offsets the cross reference table holds.
        Dim pdf = Text.Encoding.GetEncoding(28591).GetString(IO.File.ReadAllBytes(file))
        Assert.StartsWith("%PDF-1.4" & vbLf, pdf)
        Assert.EndsWith("%%EOF" & vbLf, pdf)
        ' The number after startxref is the byte offset of the xref table.
        Dim xref = CInt(Regex.Match(pdf, "startxref\n(\d+)\n%%EOF\n$").Groups(1).Value)
        Dim table = pdf.Substring(xref).Split(ChrW(10))
        Assert.Equal("xref", table(0))
        ' The subsection header is "0 N", where N counts the entries, including the free entry for
        ' object 0.
        Dim size = CInt(table(1).Split(" "c)(1))
        For i = 1 To size - 1
            ' table(2) is object 0's entry, so table(2 + i) is object i's, and its first ten
            ' digits must point at "i 0 obj".
            Assert.StartsWith(i & " 0 obj" & vbLf, pdf.Substring(CInt(table(2 + i).Substring(0, 10))))
        Next
        Assert.Equal("trailer", table(2 + size))
        Assert.StartsWith("<< /Size " & size & " /Root ", table(3 + size))
        Dim pages = Regex.Matches(pdf, "<< /Type /Page /Parent").Count
        ' The tree's /Count must equal the number of page objects, and the media box is A4 in
        ' points.
        Assert.Matches("/Type /Pages /Kids \[[^\]]*\] /Count " & pages & " /MediaBox \[0 0 595.28 841.89\]", pdf)
        ' The page contents are the ASCII85 streams that are not images, in page order.
        Return Regex.Matches(pdf, "<< /Filter /ASCII85Decode /Length \d+ >>\nstream\n([^~]*)~>").Cast(Of Match)().
            Select(Function(m) String.Join("|", Regex.Matches(Ascii85(m.Groups(1).Value), "\((.*?)\) Tj").Cast(Of Match)().
            Select(Function(t) t.Groups(1).Value))).ToArray()
    End Function

    Private Shared Function Ascii85(s As String) As String
        ' "z" stands for four zero bytes, the same as "!!!!!"; characters outside ! to u, such as
        ' line breaks, are dropped.
        Dim digits = s.Replace("z", "!!!!!").Where(Function(c) c >= "!"c AndAlso c <= "u"c).ToList()
        Dim out As New Text.StringBuilder
        For i = 0 To digits.Count - 1 Step 5
            ' A short final group is padded with u, digit 84, and gives take - 1 bytes: three
            ' digits yield two bytes.
            Dim take = Math.Min(5, digits.Count - i), v As Long = 0
            For j = 0 To 4
                v = v * 85 + If(j < take, AscW(digits(i + j)) - 33, 84)
            Next
            For j = 0 To take - 2
                ' v holds a 32-bit group, big-endian, so j = 0 takes bits 24 to 31.
                out.Append(ChrW(CInt((v >> (24 - 8 * j)) And &HFF)))
            Next
        Next
        Return out.ToString()
    End Function

    ''' <summary>Prints through the button and returns the report's pages; the viewer is closed.</summary>
    Private Shared Function Print(run As DogFileRun, button As Button, name As String) As String()
        Dim file = Path.Combine(Application.StartupPath, name)
        ' Deleting first means a file left by an earlier print cannot pass as this report.
        IO.File.Delete(file)
        button.PerformClick()
        ' The last dialog is the report viewer, titled Dog Report.
        Assert.Equal("Dog Report", run.Seen.Last())
        Try
            Return ReadPdf(file)
        Finally
            IO.File.Delete(file)
        End Try
    End Function

    ''' <summary>Rex, with the given medical and training record lines, as the program writes them.</summary>
    Friend Shared Sub Rex(run As DogFileRun, med As IEnumerable(Of String), train As IEnumerable(Of String))
        File.WriteAllText(run.Data("index.dat"), "Rex|None" & vbCrLf)
        ' The file is the name, 25 No Entry detail lines, [MED], the medical lines, [TRAIN] and
        ' the training lines.
        File.WriteAllLines(run.Data("Rex.dat"), {"Rex"}.Concat(Enumerable.Repeat("No Entry", 25)).Concat({"[MED]"}).Concat(med).Concat({"[TRAIN]"}).Concat(train))
        File.WriteAllText(run.Data("RexNotes.dat"), "")
        run.Form.Show()
        ' Selecting Rex makes the form load the files just written.
        run.Form.DogSelectComboBox.SelectedItem = "Rex"
    End Sub

    <Fact>
    Public Sub DetailReportHoldsTheDetailsOnOnePage()
        Using run As New DogFileRun()
            Rex(run, {}, {})
            Dim f = run.Form
            f.DetailsButton.PerformClick()
            f.DInput2.Text = "Jane Smith"
            f.DInput11.Text = "Border Collie (rough)"
            f.DInput27.Text = "555 0177"
            Dim pages = Print(run, f.DPrintButton, "DogReport.pdf")
            Assert.Equal(1, pages.Length)
            Assert.StartsWith("Dog Information Sheet|" & Date.Today.ToString("dd/MM/yyyy") & "|Dog Details|Name: |Rex|", pages(0))
            ' Contains compares plain text; the backslashes are the PDF escapes for parentheses
            ' inside a string.
            Assert.Contains("|Breed: |Border Collie \(rough\)|", pages(0))
            Assert.Contains("|Owner: |Jane Smith|", pages(0))
            Assert.Contains("|Phone: |555 0177|", pages(0))
            Assert.Equal({"Dog Report"}, run.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub MedicalReportFitsSevenRecordsOnOnePage()
        Using run As New DogFileRun()
            Dim longer = "Annual check-up: weight 21 kg, teeth clean, heart and lungs sound, coat good, no fleas."
            ' 8 - i makes the days run from 07 down to 01, so the records are already newest
            ' first; only the first has details and a medication.
            Rex(run, Enumerable.Range(1, 7).Select(Function(i) $"{8 - i:00}/12/2026|Dr Vet{i}|" & If(i = 1, longer, "~") & "|" & If(i = 1, "Rabies", "~")), {})
            run.Form.MedButton.PerformClick()
            Dim pages = Print(run, run.Form.MedPrintButton, "DogMedicalReport.pdf")
            Assert.Equal(1, pages.Length)
            ' The long details text is split into two drawn lines at a word break.
            Assert.Contains("|Date: |07/12/2026|Veterinarian: |Dr Vet1|Details: |Annual check-up: weight 21 kg, teeth clean, heart and lungs sound, |" &
                            "coat good, no fleas.|Medications: |Rabies|", pages(0))
            ' Details of ~ print nothing, while a medication of ~ prints None.
            Assert.EndsWith("|Date: |01/12/2026|Veterinarian: |Dr Vet7|Details: |Medications: |None", pages(0))
        End Using
    End Sub

    <Fact>
    Public Sub TrainingReportPutsTheEighthRecordOnASecondPage()
        Using run As New DogFileRun()
            ' 20 - i gives days 19 down to 12; seven records fill page 1 and the eighth goes to
            ' page 2 under a repeated heading.
            Rex(run, {}, Enumerable.Range(1, 8).Select(Function(i) $"{20 - i:00}/12/2026|{i * 5} min|Sit {i}|Note {i}"))
            run.Form.TrainButton.PerformClick()
            Dim pages = Print(run, run.Form.TrainPrintButton, "DogTrainingReport.pdf")
            Assert.Equal(2, pages.Length)
            Assert.Contains("|Date: |19/12/2026|Session Time: |5 min|Commands Covered: |Sit 1|Notes: |Note 1|", pages(0))
            Assert.Contains("|Sit 7|", pages(0))
            Assert.DoesNotContain("Sit 8", pages(0))
            Assert.EndsWith("|Dog Training Details|Page 2|Date: |12/12/2026|Session Time: |40 min|Commands Covered: |Sit 8|Notes: |Note 8", pages(1))
        End Using
    End Sub

    <Fact>
    Public Sub WriterAlignsTextAndAddsNoPageWhenNoneIsOpen()
        Dim file = Path.GetTempFileName()
        ' Turning ASCII85 off leaves the content stream plain, so the Tm operators can be matched
        ' as text.
        Dim pdf As New DogFile.clsPDFCreator With {.EncodeASCII85 = False}
        pdf.InitPDFFile(file)
        pdf.LoadFontStandard("F", "Times New Roman", DogFile.clsPDFCreator.pdfFontStyle.pdfBold)
        pdf.BeginPage()
        ' "Dog" is 722 + 500 + 500 thousandths of 16 points wide: 27.552 points; 1 cm is 28.346 points.
        pdf.DrawText(1, 5, "Dog", "F", 16, DogFile.clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
        ' Right aligned at 19.5 cm: 552.756 points less the 27.552 width gives 525.204.
        pdf.DrawText(19.5, 5, "Dog", "F", 16, DogFile.clsPDFCreator.pdfTextAlign.pdfAlignRight, 0)
        pdf.DrawText(1, 5, "Dog", "F", 16, DogFile.clsPDFCreator.pdfTextAlign.pdfCenter, 0)
        pdf.DrawText(7.5, 5, "Dog", "F", 16, DogFile.clsPDFCreator.pdfTextAlign.pdfCenter, 0)
        pdf.EndPage()
        ' The second EndPage has no open page, so it must add nothing and /Count stays 1.
        pdf.EndPage()
        pdf.ClosePDFFile()
        Dim text = IO.File.ReadAllText(file)
        IO.File.Delete(file)
        ' 141.732 is 5 cm in points, the y given to every call.
        Dim xs = Regex.Matches(text, "1 0 -?0 1 ([\d.]+) 141.732 Tm \(Dog\)").Cast(Of Match)().Select(Function(m) m.Groups(1).Value)
        ' Centred text is centred on the page, between x and the same distance from the right edge.
        Assert.Equal({"28.346", "525.204", "283.864", "283.864"}, xs)
        Assert.Contains("/Count 1 ", text)
    End Sub

End Class
