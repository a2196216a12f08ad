''' <summary>
''' Fills the main form's grid for a temporary folder through Hashed, then runs each save, export,
''' copy and print command from the ribbon. It reads back what each command produced and compares it
''' with the grid's own cells. Output file names come from FileDialogAnswer, queued before each
''' ClickRibbon, and the form titled "Hash Explorer - Save Results" is closed by an Answer handler.
''' The export test reads real formats: the .xls through NPOI, the PDF through the external
''' pdftotext tool, and the CSV and RTF as text. Every test closes the form at its end.
''' </summary>
Public Class ExportTests
    <Fact>
    Public Sub SaveResultsWritesOneLineOfEightFieldsPerRow()
        Dim folder = TempTree()
        Dim her = IO.Path.Combine(folder, "results.HER")
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   FileDialogAnswer(her)
                   ' Close returns True, so the condition holds only for the Save Results form,
                   ' and AndAlso keeps every other form from being closed.
                   Answer(Function(f) f.Text = "Hash Explorer - Save Results" AndAlso Close(f))
                   ClickRibbon(form, "Save Results")
                   ' Each line is split on every comma, so the eight-field check also fails if a
                   ' value itself holds a comma.
                   Dim lines = IO.File.ReadAllLines(her).Select(Function(l) l.Split(","c)).ToArray()
                   Assert.All(lines, Sub(l) Assert.Equal(8, l.Length))
                   ' Fields 0, 4 and 7 must match the grid's Name, Modified and HashValue columns
                   ' row for row, and field 6 must name the algorithm, MD5 for every row here.
                   Assert.Equal(Column(form.GridView1, "Name"), lines.Select(Function(l) l(0)))
                   Assert.Equal(Column(form.GridView1, "Modified"), lines.Select(Function(l) l(4)))
                   Assert.Equal(Column(form.GridView1, "HashValue"), lines.Select(Function(l) l(7)))
                   Assert.All(lines, Sub(l) Assert.Equal("MD5", l(6)))
                   form.Close()
               End Sub)
    End Sub

    ''' <summary>
    ''' Closes the form and returns True, so a close can end an AndAlso chain inside a
    ''' single-expression lambda.
    ''' </summary>
    Private Shared Function Close(f As Form) As Boolean
        f.Close()
        Return True
    End Function

    <Fact>
    Public Sub ExportWritesRealFilesWithTheVisibleColumnsAndRows()
        Dim folder = TempTree()
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   For Each kind In {"Excel.xls", "CSV.csv", "RTF.rtf", "PDF.pdf"}
                       ' Each kind is caption and extension split at the dot. For example,
                       ' "PDF.pdf" writes export.pdf through the "Export to PDF" command.
                       FileDialogAnswer(IO.Path.Combine(folder, "export." & kind.Split("."c)(1)))
                       ClickRibbon(form, "Export to " & kind.Split("."c)(0))
                   Next
                   Dim header = {"Name", "Size", "Modified", "Algorithm", "HashValue"}
                   ' Only grid rows 0 and 1 are read, as text in header order, and they are the
                   ' rows every format is checked against.
                   Dim rows = Enumerable.Range(0, 2).Select(Function(r) header.Select(Function(c) CStr(form.GridView1.GetRowCellValue(r, c))).ToArray()).ToArray()

                   Using stream = IO.File.OpenRead(IO.Path.Combine(folder, "export.xls"))
                       Dim sheet = New NPOI.HSSF.UserModel.HSSFWorkbook(stream).GetSheetAt(0)
                       ' Sheet row 0 must hold the header and rows 1 and 2 the grid rows, with
                       ' every cell read as a string.
                       For r = 0 To 2
                           Dim row = sheet.GetRow(r)
                           Assert.Equal(If(r = 0, header, rows(r - 1)), Enumerable.Range(0, 5).Select(Function(c) row.GetCell(c).StringCellValue))
                       Next
                   End Using
                   ' The CSV must be exactly the header line and then one line per row, with
                   ' values joined by plain commas and no quoting.
                   Assert.Equal({String.Join(",", header)}.Concat(rows.Select(Function(r) String.Join(",", r))), IO.File.ReadAllLines(IO.Path.Combine(folder, "export.csv")))

                   Dim rtf = IO.File.ReadAllText(IO.Path.Combine(folder, "export.rtf"))
                   Assert.StartsWith("{\rtf1", rtf)
                   ' Given "-" as its output, pdftotext writes the extracted text to standard
                   ' output, which is read to the end.
                   Dim pdf = Process.Start(New ProcessStartInfo("pdftotext", IO.Path.Combine(folder, "export.pdf") & " -") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
                   ' Whitespace and zero-width spaces are removed, so a value the extractor broke
                   ' across lines still matches as one run of characters.
                   pdf = New String(pdf.Where(Function(c) Not Char.IsWhiteSpace(c) AndAlso c <> ChrW(&H200B)).ToArray())
                   For Each value In header.Concat(rows.SelectMany(Function(r) {r(0), r(4)}))
                       Assert.Contains(value, pdf)
                       ' The RTF only needs the file-name part of each value, which for a header
                       ' or a hash is the whole value.
                       Assert.Contains(IO.Path.GetFileName(value), rtf)
                   Next
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub SaveAllValuesOnlyWritesOneHashPerLine()
        Dim folder = TempTree()
        Dim txt = IO.Path.Combine(folder, "values.txt")
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   FileDialogAnswer(txt)
                   ClickRibbon(form, "Save All Values Only")
                   Assert.Equal(Column(form.GridView1, "HashValue"), IO.File.ReadAllLines(txt))
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub CopyAllValuesPutsOneHashPerLineOnTheClipboard()
        Dim folder = TempTree()
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   ClickRibbon(form, "Copy All Values")
                   ' Every value is followed by vbCrLf, the last one included, so the clipboard
                   ' text ends with a line break.
                   Assert.Equal(String.Join(vbCrLf, Column(form.GridView1, "HashValue")) & vbCrLf, Clipboard.GetText())
                   form.Close()
               End Sub)
    End Sub

    <Fact>
    Public Sub PrintPreviewShowsTheRowsOnPages()
        Dim folder = TempTree()
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   ClickRibbon(form, "Print Preview")
                   Dim preview = Application.OpenForms.Cast(Of Form).Single(Function(f) f.Text = "Print Preview")
                   Dim page = CType(Find(Of PictureBox)(preview).Image, Bitmap)
                   ' Ink stands on the header line and on both rows' lines, and nowhere below them.
                   Dim inked = Function(top As Integer) Enumerable.Range(40, 740).Any(Function(x) Enumerable.Range(top, 16).Any(Function(y) page.GetPixel(x, y).R < 128))
                   ' inked looks for a pixel with red below 128 at x from 40 to 779 in the
                   ' 16-pixel band starting at top. The bands at 40, 56 and 72 must have one, and
                   ' the band covering y 88 to 103 must not.
                   Assert.Equal({True, True, True, False}, {40, 56, 72, 88}.Select(inked))
                   preview.Close()
                   form.Close()
               End Sub)
    End Sub
End Class
