' Stand-in for the commercial UI library's grid, its exports and its print preview, built on the
' Windows Forms DataGridView; NPOI writes .xls, PDFsharp-MigraDoc writes .pdf and .rtf.
Imports System.IO
Imports System.Reflection
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.XtraGrid.Views.Grid

Namespace DevExpress.Data
    Public Enum SummaryItemType
        Sum
        Min
        Max
        Count
        Average
        Custom
        None
    End Enum
End Namespace

Namespace DevExpress.XtraGrid
    ''' <summary>
    ''' Shows the rows of its DataSource (an IList of objects) through its main view; the view makes a
    ''' column of each public property of the objects, in order.
    ''' </summary>
    Public Class GridControl
        Inherits UserControl
        Implements ISupportInitialize
        Friend ReadOnly Grid As New DataGridView With {.Dock = DockStyle.Fill, .VirtualMode = True, .ReadOnly = True,
            .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect}
        Friend ReadOnly Footer As New Label With {.Dock = DockStyle.Bottom, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
        Private _dataSource As Object
        Private _mainView As GridView
        Public Event DataSourceChanged As EventHandler

        Public Sub New()
            Controls.Add(Grid)
            Controls.Add(Footer)
            AddHandler Grid.CellValueNeeded, Sub(s, e) e.Value = _mainView.GetRowCellValue(e.RowIndex, Grid.Columns(e.ColumnIndex).Name)
        End Sub

        Public Property MenuManager As Object
        Public ReadOnly Property ViewCollection As New List(Of BaseView)

        Public Property MainView As BaseView
            Get
                Return _mainView
            End Get
            Set(value As BaseView)
                ' Any view that is not a GridView makes this cast throw in this stub; the
                ' library's grid accepts other BaseView kinds such as card views.
                _mainView = CType(value, GridView)
            End Set
        End Property

        Public Property DataSource As Object
            Get
                Return _dataSource
            End Get
            Set(value As Object)
                If value Is _dataSource Then Return
                _dataSource = value
                RefreshDataSource()
                RaiseEvent DataSourceChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Public Sub RefreshDataSource()
            ' A source that is not an IList, such as a DataTable, reaches Reload as Nothing and
            ' shows no rows here; the library's grid also binds DataTables and other IListSource
            ' objects.
            _mainView.Reload(TryCast(_dataSource, IList))
        End Sub

        ''' <summary>Lays the visible columns and rows out on pages and shows them in a window.</summary>
        Public Sub ShowPrintPreview()
            Dim ps As New XtraPrinting.PrintingSystem
            Dim link As New GridLink(_mainView)
            link.CreateDocument(ps)
            Dim pages As New FlowLayoutPanel With {.Dock = DockStyle.Fill, .AutoScroll = True, .BackColor = Color.DimGray}
            For Each page In ps.Pages
                pages.Controls.Add(New PictureBox With {.Image = page, .Size = New Size(page.Width \ 2, page.Height \ 2), .SizeMode = PictureBoxSizeMode.Zoom, .Margin = New Padding(10)})
            Next
            ' This preview only shows the pages as images at half size, with no printing or
            ' export, unlike the library's preview window.
            Dim preview As New Form With {.Text = "Print Preview", .Size = New Size(900, 700), .StartPosition = FormStartPosition.CenterParent}
            preview.Controls.Add(pages)
            preview.Show(FindForm())
        End Sub

        Private Class GridLink
            Inherits XtraPrinting.Link
            Private ReadOnly view As GridView
            Public Sub New(view As GridView)
                Me.view = view
            End Sub
            Protected Overrides Function Table() As List(Of String())
                Return view.Table()
            End Function
        End Class

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Base
    Public Class BaseView
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String
        Public Overridable Property GridControl As GridControl
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Views.Grid
    Public Class GridOptionsBehavior
        ''' <summary>
        ''' Editable is only stored in this stub, whose grid is always read-only; the library lets
        ''' users edit cells while it is True.
        ''' </summary>
        Public Property Editable As Boolean = True
    End Class

    Public Class GridOptionsView
        ''' <summary>
        ''' A change to ShowFooter takes effect here only at the next Reload or SummaryType change;
        ''' the library shows or hides the footer at once.
        ''' </summary>
        Public Property ShowFooter As Boolean
        ''' <summary>
        ''' ShowGroupPanel is only stored here and no group panel is ever drawn, unlike the library,
        ''' which shows one while it is True.
        ''' </summary>
        Public Property ShowGroupPanel As Boolean = True
    End Class

    Public Class GridView
        Inherits BaseView
        Private rows As IList = New ArrayList
        Public ReadOnly Property Columns As New GridColumnCollection
        Public ReadOnly Property OptionsBehavior As New GridOptionsBehavior
        Public ReadOnly Property OptionsView As New GridOptionsView

        Public ReadOnly Property DataRowCount As Integer
            Get
                Return rows.Count
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                Return rows.Count
            End Get
        End Property

        ''' <summary>Takes the rows of a new source; the columns come from the type of its objects and stay when it is Nothing.</summary>
        Friend Sub Reload(source As IList)
            rows = If(source, New ArrayList)
            Dim type = rows.GetType().GetInterfaces().Where(Function(i) i.IsGenericType AndAlso i.GetGenericTypeDefinition() Is GetType(IList(Of))).
                Select(Function(i) i.GetGenericArguments()(0)).FirstOrDefault(Function(t) t IsNot GetType(Object))
            If type Is Nothing AndAlso rows.Count > 0 Then type = rows(0).GetType()
            Dim grid = GridControl.Grid
            If type IsNot Nothing AndAlso (Columns.Count = 0 OrElse Columns(0).Prop.DeclaringType IsNot type) Then
                grid.RowCount = 0
                grid.Columns.Clear()
                Columns.Clear()
                For Each prop In type.GetProperties(BindingFlags.Public Or BindingFlags.Instance)
                    Dim shown As DataGridViewColumn = If(GetType(Image).IsAssignableFrom(prop.PropertyType), New DataGridViewImageColumn, New DataGridViewTextBoxColumn)
                    shown.Name = prop.Name
                    shown.HeaderText = prop.Name
                    grid.Columns.Add(shown)
                    Columns.Add(New GridColumn(Me, prop, shown))
                Next
            End If
            If grid.Columns.Count > 0 Then grid.RowCount = rows.Count
            grid.Invalidate()
            ShowFooter()
        End Sub

        Friend Sub ShowFooter()
            Dim footer = GridControl.Footer
            footer.Visible = OptionsView.ShowFooter
            ' Only Count summaries are shown in this stub, each as the data row count whatever its
            ' FieldName; Sum, Min, Max and Average show nothing, while the library computes them.
            footer.Text = String.Join("    ", Columns.Where(Function(c) c.SummaryItem.SummaryType = Data.SummaryItemType.Count).
                Select(Function(c) c.Caption & ": " & DataRowCount))
        End Sub

        ''' <summary>A row handle outside the rows, or an unknown column, reads as Nothing.</summary>
        Public Function GetRowCellValue(rowHandle As Integer, fieldName As String) As Object
            Dim column = Columns(fieldName)
            If column Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= rows.Count Then Return Nothing
            Return column.Prop.GetValue(rows(rowHandle))
        End Function

        Public Sub SetRowCellValue(rowHandle As Integer, fieldName As String, value As Object)
            Dim column = Columns(fieldName)
            If column Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= rows.Count OrElse Not column.Prop.CanWrite Then Return
            column.Prop.SetValue(rows(rowHandle), value)
            GridControl.Grid.InvalidateCell(column.Shown.Index, rowHandle)
        End Sub

        ''' <summary>The captions of the visible columns, then each row's visible cells as text.</summary>
        Friend Function Table() As List(Of String())
            Dim visible = Columns.Where(Function(c) c.Visible).ToList()
            Dim result As New List(Of String()) From {visible.Select(Function(c) c.Caption).ToArray()}
            For row = 0 To DataRowCount - 1
                Dim r = row
                result.Add(visible.Select(Function(c) If(GetRowCellValue(r, c.FieldName)?.ToString(), "")).ToArray())
            Next
            Return result
        End Function

        Private Function Widths() As Double()
            Dim visible = Columns.Where(Function(c) c.Visible).ToList()
            Dim total = visible.Sum(Function(c) c.Width)
            Return visible.Select(Function(c) c.Width / total).ToArray()
        End Function

        Public Sub ExportToCsv(filePath As String)
            Using writer As New StreamWriter(filePath)
                For Each row In Table()
                    writer.WriteLine(String.Join(",", row.Select(Function(v) If(v.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & v.Replace("""", """""") & """", v))))
                Next
            End Using
        End Sub

        Public Sub ExportToXls(filePath As String)
            Dim book As New NPOI.HSSF.UserModel.HSSFWorkbook
            Dim sheet = book.CreateSheet(If(Name, "Sheet1"))
            Dim table = Me.Table()
            For r = 0 To table.Count - 1
                Dim row = sheet.CreateRow(r)
                For c = 0 To table(r).Length - 1
                    row.CreateCell(c).SetCellValue(table(r)(c))
                Next
            Next
            Using stream As New FileStream(filePath, FileMode.Create)
                book.Write(stream)
            End Using
        End Sub

        Public Sub ExportToRtf(filePath As String)
            Dim renderer As New MigraDoc.RtfRendering.RtfDocumentRenderer
            renderer.Render(Document(), filePath, Path.GetDirectoryName(Path.GetFullPath(filePath)))
        End Sub

        Public Sub ExportToPdf(filePath As String)
            If PdfSharp.Fonts.GlobalFontSettings.FontResolver Is Nothing Then
                PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfSharp.Snippets.Font.FailsafeFontResolver()
            End If
            Dim renderer As New MigraDoc.Rendering.PdfDocumentRenderer With {.Document = Document()}
            renderer.RenderDocument()
            renderer.PdfDocument.Save(filePath)
        End Sub

        ''' <summary>The table as a landscape document, column widths in the grid's proportions.</summary>
        Private Function Document() As MigraDoc.DocumentObjectModel.Document
            Dim doc As New MigraDoc.DocumentObjectModel.Document
            Dim section = doc.AddSection()
            section.PageSetup = doc.DefaultPageSetup.Clone()
            section.PageSetup.PageWidth = MigraDoc.DocumentObjectModel.Unit.FromCentimeter(29.7)
            section.PageSetup.PageHeight = MigraDoc.DocumentObjectModel.Unit.FromCentimeter(21)
            section.PageSetup.LeftMargin = MigraDoc.DocumentObjectModel.Unit.FromCentimeter(1.5)
            section.PageSetup.RightMargin = MigraDoc.DocumentObjectModel.Unit.FromCentimeter(1.5)
            doc.Styles("Normal").Font.Size = 7
            Dim table = section.AddTable()
            table.Borders.Width = 0.5
            For Each share In Widths()
                table.AddColumn(MigraDoc.DocumentObjectModel.Unit.FromCentimeter(26.5 * share))
            Next
            For Each values In Me.Table()
                Dim row = table.AddRow()
                For c = 0 To values.Length - 1
                    ' A zero-width space every 32 characters lets a long hash wrap inside its cell.
                    row.Cells(c).AddParagraph(Text.RegularExpressions.Regex.Replace(values(c), "(\S{32})(?=\S)", "$1" & ChrW(&H200B)))
                Next
            Next
            Return doc
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraGrid.Columns
    Public Enum AutoFilterCondition
        [Default]
        [Like]
        Equals
        Contains
    End Enum

    Public Class OptionsColumnFilter
        Public Property AutoFilterCondition As AutoFilterCondition
    End Class

    Public Class GridSummaryItem
        Private ReadOnly column As GridColumn
        Private _summaryType As Data.SummaryItemType = Data.SummaryItemType.None
        Friend Sub New(column As GridColumn)
            Me.column = column
        End Sub
        Public Property FieldName As String
        Public Property SummaryType As Data.SummaryItemType
            Get
                Return _summaryType
            End Get
            Set(value As Data.SummaryItemType)
                _summaryType = value
                column.View.ShowFooter()
            End Set
        End Property
    End Class

    ''' <summary>A column made from a property of the rows' objects; Shown is the cell column on screen.</summary>
    Public Class GridColumn
        Friend ReadOnly View As GridView
        Friend ReadOnly Prop As PropertyInfo
        Friend ReadOnly Shown As DataGridViewColumn
        Friend Sub New(view As GridView, prop As PropertyInfo, shown As DataGridViewColumn)
            Me.View = view
            Me.Prop = prop
            Me.Shown = shown
            SummaryItem = New GridSummaryItem(Me)
        End Sub
        Public ReadOnly Property FieldName As String
            Get
                Return Prop.Name
            End Get
        End Property
        Public ReadOnly Property Caption As String
            Get
                Return Shown.HeaderText
            End Get
        End Property
        Public ReadOnly Property SummaryItem As GridSummaryItem
        ''' <summary>
        ''' OptionsFilter is only stored in this stub, which has no filtering; the library's auto
        ''' filter row uses its condition.
        ''' </summary>
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public Property Width As Integer
            Get
                Return Shown.Width
            End Get
            Set(value As Integer)
                Shown.Width = value
            End Set
        End Property
        Public Property Visible As Boolean
            Get
                Return Shown.Visible
            End Get
            Set(value As Boolean)
                Shown.Visible = value
            End Set
        End Property
    End Class

    Public Class GridColumnCollection
        Inherits List(Of GridColumn)
        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Find(Function(c) c.FieldName = fieldName)
            End Get
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraPrinting
    ''' <summary>Holds the pages of a document, drawn as bitmaps.</summary>
    Public Class PrintingSystem
        Friend ReadOnly Pages As New List(Of Bitmap)
    End Class

    ''' <summary>Lays a table out on A4 pages at 100 dots an inch, the header row on every page.</summary>
    Public Class Link
        Protected Overridable Function Table() As List(Of String())
            Return New List(Of String())
        End Function

        Public Sub CreateDocument(ps As PrintingSystem)
            Const margin = 40, lineHeight = 16
            Dim table = Me.Table()
            Dim perPage = Math.Max(1, (1169 - 2 * margin) \ lineHeight - 1)
            ps.Pages.Clear()
            Using font As New Font(FontFamily.GenericSansSerif, 7)
                For first = 1 To Math.Max(1, table.Count - 1) Step perPage
                    Dim page As New Bitmap(827, 1169)
                    Using g = Graphics.FromImage(page)
                        g.Clear(Color.White)
                        If table.Count > 0 Then
                            Dim width = (827 - 2 * margin) / table(0).Length
                            Dim y = margin
                            For Each row In {table(0)}.Concat(table.Skip(first).Take(perPage))
                                For c = 0 To row.Length - 1
                                    g.DrawString(row(c), font, Brushes.Black, New RectangleF(margin + c * width, y, width - 4, lineHeight))
                                Next
                                y += lineHeight
                            Next
                        End If
                    End Using
                    ps.Pages.Add(page)
                Next
            End Using
        End Sub
    End Class
End Namespace
