' Builds a one-page A4 PDF information sheet from the dog-detail text boxes and shows it in the
' PDFForm viewer dialog. PrintDogDetailReport first saves the form into CurrentDog's data file. It
' then drives clsPDFCreator in a fixed order: page settings, InitPDFFile, font and logo loading,
' BeginPage, drawing, EndPage and ClosePDFFile. Only after that is the finished file loaded into
' the viewer. The same save calls run when the form closes with a dog selected, and clicking the
' banner opens BannerURL.
Imports AxAcroPDFLib

Partial Public Class MainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Report text is read straight from the DInput controls, so the page shows what is on screen
    ''' even if saving changed nothing.
    ''' </summary>
    Private Sub PrintDogDetailReport()
        Dim StartupPath As String
        Dim PDFDoc As New clsPDFCreator
        StartupPath = Application.StartupPath
        ' Commits the detail edits and writes CurrentDog's file before the report is built, so the
        ' printout and the saved record agree.
        UpdateDetailRecord()
        WriteDataFile(CurrentDog)
        ' The separator replacement binds to the literal only, so it affects just the
        ' "\DogReport.pdf" part and leaves the startup path unchanged; each print overwrites the
        ' same file.
        Dim fname As String = StartupPath & "\DogReport.pdf".Replace("\"c, IO.Path.DirectorySeparatorChar)
        With PDFDoc
            .Title = "Doggie Details"
            ' All coordinates below are in centimetres on a 21 x 29.7 cm A4 page, and with Margin
            ' 0 they are measured from the page edge.
            .ScaleMode = clsPDFCreator.pdfScaleMode.pdfCentimeter
            .PaperSize = clsPDFCreator.pdfPaperSize.pdfA4
            .Margin = 0
            .Orientation = clsPDFCreator.pdfPageOrientation.pdfPortrait
            .EncodeASCII85 = True
            ' InitPDFFile must follow the page settings above and precede any LoadFont or
            ' BeginPage call.
            .InitPDFFile(fname)
            Try
                .LoadFont("Fnt1", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfNormal)
                .LoadFont("Fnt2", "Arial", clsPDFCreator.pdfFontStyle.pdfItalic)
                .LoadFont("Fnt3", "Courier New", clsPDFCreator.pdfFontStyle.pdfNormal)
                .LoadFontStandard("Fnt5", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfBold)
                .LoadFontStandard("Fnt6", "Times New Roman", clsPDFCreator.pdfFontStyle.pdfBoldItalic)
                ' A failure here only shows a message. Drawing still goes ahead, so text or the
                ' logo may then reference a font or image that never loaded.
                .LoadImgFromBMPFile("Img1", PrintLogoFilename, clsPDFCreator.pdfColorSpace.pdfRGB)
            Catch ex As Exception
                MsgBox("PDF File Creation Error: " + ex.Message, MsgBoxStyle.Critical, "PDF Creation Error")
            End Try

            .BeginPage()

            ' Y values grow upward from the bottom edge, so 28.3 places the 3 x 0.6 cm logo near
            ' the top of the 29.7 cm page.
            .DrawImg("Img1", 1, 28.3, 3, 0.6)

            ' Fill colour drives text colour, so each brown heading is followed by a reset to
            ' black for the body text.
            .SetColorFill(RGB(139, 69, 19))
            .DrawText(7.5, 27.8, "Dog Information Sheet", "Fnt5", 16, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
            .SetColorFill(RGB(0, 0, 0))
            ' Date.Today is converted implicitly to a string in the current culture's short date
            ' format.
            .DrawText(19.5, 27.8, Date.Today, "Fnt1", 14, clsPDFCreator.pdfTextAlign.pdfAlignRight, 0)

            ' The rule runs from x 1 to x 20, matching the 19 cm width of the section boxes, which
            ' also start at x 1.
            .SetLineCap(0)
            .SetLineWidth(0.05)
            .SetColorStroke(RGB(205, 133, 63))
            .MoveTo(1, 27.5)
            .LineTo(20, 27.5, clsPDFCreator.pdfPathOptions.Stroked)

            .SetColorFill(RGB(139, 69, 19))
            .DrawText(1, 26.6, "Dog Details", "Fnt5", 12, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
            .SetColorFill(RGB(0, 0, 0))

            .SetColorStroke(RGB(205, 133, 63))
            .SetLineWidth(0.02)
            ' Arguments are x, y, width and height, so this box spans y 22.3 to 26.5 and encloses
            ' the detail rows drawn at y 26 down to 22.5.
            .Rectangle(1, 22.3, 19, 4.2, clsPDFCreator.pdfPathOptions.Stroked, 0)

            ' Each row pairs a bold-italic label with a plain value. The value x positions (3.2,
            ' 4, 11.5, 13.2, 14.2) are set by hand to clear the longest label in that column.
            .DrawText(1.1, 26, "Name: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 26, DInput1.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 26, "Registration No.: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(13.2, 26, DInput6.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .DrawText(1.1, 25.5, "Sire: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 25.5, DInput7.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 25.5, "Dam: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(11.5, 25.5, DInput8.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .DrawText(1.1, 25, "Birth Date: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 25, DInput9.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 25, "Sex: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(11.5, 25, DInput10.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .DrawText(1.1, 24.5, "Breed: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 24.5, DInput11.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            ' The food rows use x 4 for values because labels such as "Feeding Times: " are longer
            ' than the 3.2 cm offset used above.
            .DrawText(1.1, 23.5, "Food Type(s): ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(4, 23.5, DInput15.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 23, "Food Amount: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(4, 23, DInput16.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 22.5, "Feeding Times: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(4, 22.5, DInput17.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .SetColorFill(RGB(139, 69, 19))
            .DrawText(1, 21.6, "Dog Contacts", "Fnt5", 12, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
            .SetColorFill(RGB(0, 0, 0))

            .SetColorStroke(RGB(205, 133, 63))
            .SetLineWidth(0.02)
            ' This box spans y 16.3 to 21.5 and surrounds the contact rows from y 21 down to 16.5.
            .Rectangle(1, 16.3, 19, 5.2, clsPDFCreator.pdfPathOptions.Stroked, 0)

            .DrawText(1.1, 21, "Owner: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 21, DInput2.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 20.5, "Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 20.5, DInput3.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 20, "Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 20, DInput4.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 19.5, "Phone: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 19.5, DInput5.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            ' A second column starting at x 10 holds insurance and vet data beside the owner and
            ' kennel rows.
            .DrawText(10, 21, "Insurance Policy No.: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 21, DInput12.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 20.5, "Insurance Company: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 20.5, DInput13.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 20, "Insurance Phone: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 20, DInput14.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .DrawText(1.1, 18.5, "Kennel: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 18.5, DInput24.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 18, "Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 18, DInput25.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 17.5, "Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 17.5, DInput26.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(1.1, 17, "Phone: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(3.2, 17, DInput27.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .DrawText(10, 18.5, "Veterinarian: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 18.5, DInput19.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 18, "Vet. Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 18, DInput20.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 17.5, "Vet. Address: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 17.5, DInput21.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 17, "Vet. Phone: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 17, DInput22.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(10, 16.5, "Emergency Phone: ", "Fnt6", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)
            .DrawText(14.2, 16.5, DInput23.Text, "Fnt1", 12, clsPDFCreator.pdfTextAlign.pdfAlignLeft, 0)

            .SetColorFill(RGB(139, 69, 19))
            .DrawText(1, 15.6, "Notes", "Fnt5", 12, clsPDFCreator.pdfTextAlign.pdfCenter, 0)
            .SetColorFill(RGB(0, 0, 0))

            .SetColorStroke(RGB(205, 133, 63))
            .SetLineWidth(0.02)
            ' This box spans y 2.3 to 15.5 and is left blank as space for notes.
            .Rectangle(1, 2.3, 19, 13.2, clsPDFCreator.pdfPathOptions.Stroked, 0)


            .EndPage()

            ' The file must be closed before the viewer loads it, otherwise the PDF would be
            ' incomplete.
            .ClosePDFFile()


        End With


        Try
            ' Loads the just-written file into the embedded Acrobat ActiveX control, then shows
            ' the viewer modally. A load failure is reported and the dialog is skipped.
            PDFForm.AxAcroPDF1.LoadFile(fname)

            PDFForm.ShowDialog()
        Catch ex As Exception
            MsgBox("PDF Load Error: " + ex.Message, MsgBoxStyle.Critical, "Print Error")
        End Try
    End Sub

    Private Sub DPrintButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DPrintButton.Click
        PrintDogDetailReport()
    End Sub

    Private Sub MainForm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An empty CurrentDog means no dog is open, so nothing is saved. Otherwise every tab's
        ' pending edits are collected before the single file write.
        If CurrentDog <> "" Then
            UpdateDetailRecord()
            UpdateMedicalRecords()
            UpdateTrainingRecords()
            WriteDataFile(CurrentDog)
        End If
    End Sub

    Private Sub BannerBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BannerBox1.Click
        Try
            ' Hands BannerURL to the shell to open, and any failure produces a generic error
            ' message.
            Process.Start(BannerURL, "")
        Catch ex As Exception
            MessageBox.Show("ERROR - Unable to load browser.")
        End Try
    End Sub
End Class
