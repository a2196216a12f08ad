' Shows a lazily filled tree of drives, folders and files next to a grid that lists the files of
' the focused folder or of a dropped folder, and computes a hash or entropy value for every grid
' row on the thread pool. Tree nodes carry six values in order (FullName, Name, Type, Size,
' Attributes, Check), and a node whose Tag is True still has to have its children loaded. Checking
' a node by mouse or Space passes the new state down to loaded descendants and recomputes every
' ancestor. Each hash button stores an algorithm name in strSelectedAlgorithm, disables the grid,
' ribbon groups and tree, shows frmWait and queues one classHASH per row. Workers report through
' HASHdone, which moves the result to the UI thread, and the shared threadcount tells HASHResult
' when the last result has arrived so it can unlock the form. The grid can then be exported,
' copied or saved as comma-separated lines.
Imports System
Imports System.IO
Imports DevExpress.XtraEditors
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes
Imports System.Collections
Imports System.Threading
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.Data
Imports DevExpress.Utils.Menu
Imports DevExpress.LookAndFeel
Imports DevExpress.XtraSplashScreen
Public Class frmMain
    Delegate Sub HASHDelegate(ByVal id As String)
    ''' <summary>
    ''' Signature shared by the worker callback and the UI update: the grid row index and the result
    ''' text, which is empty when the worker's computation threw.
    ''' </summary>
    Delegate Sub HASHClassDelegate(ByVal index As Integer, ByVal result As String)
    ''' <summary>
    ''' Number of queued workers that have not yet reported, shared across instances and changed
    ''' only through Interlocked so pool threads and the UI thread agree on it; HASHResult treats
    ''' reaching zero as the end of a batch.
    ''' </summary>
    Private Shared threadcount As Integer = 0

    ''' <summary>
    ''' Any exception here is swallowed, so the form still opens; the steps after the failing one
    ''' are skipped and their controls keep their designer values.
    ''' </summary>
    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Initialize Tree
            Call InitRoot()
            'Set Theme
            DevExpress.XtraBars.Helpers.SkinHelper.InitSkinGallery(SkinRibbonGalleryBarItem1, True)
            ' An empty Theme setting falls back to a fixed skin name; otherwise the name stored by
            ' frmMain_Closing is applied.
            If My.Settings.Theme = "" Then
                UserLookAndFeel.Default.SkinName = "Office 2016 Colorful"
                UserLookAndFeel.Default.UseDefaultLookAndFeel = True
            Else
                UserLookAndFeel.Default.SkinName = My.Settings.Theme
                UserLookAndFeel.Default.UseDefaultLookAndFeel = True
            End If
            ' The toggle and the drop target's visibility are set together so they start in
            ' agreement; later changes go through BarToggleSwitchItem4_CheckedChanged.
            If My.Settings.DragDrop = True Then
                Me.BarToggleSwitchItem4.Checked = True
                PictureEdit1.Visible = True
            Else
                Me.BarToggleSwitchItem4.Checked = False
                PictureEdit1.Visible = False
            End If

        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Fills only the top level of the tree; folders and files are added later, one level at a
    ''' time, from myTreeList_BeforeExpand.
    ''' </summary>
    Private Sub InitRoot()
        Try
            InitDrives()

        Catch ex As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Appends one child per subdirectory and then one per file under pNode, all taking the
    ''' parent's check state so a checked folder's newly loaded contents also appear checked.
    ''' Unbound load brackets the appends so the tree redraws once. An unreadable directory gives no
    ''' folder children, and a failure on one subfolder only stops the handling of that subfolder.
    ''' </summary>
    Private Sub InitFolders(ByVal folderPath As String, ByVal pNode As TreeListNode, ByVal check As CheckState)
        Try
            Dim node As TreeListNode
            Dim dirName As DirectoryInfo
            myTreeList.BeginUnboundLoad()
            ' first get the directories
            Try
                Dim strDirs() As String = Directory.GetDirectories(folderPath)
                For Each strDir As String In strDirs
                    Try
                        dirName = New DirectoryInfo(strDir)
                        ' Value order matches InitFiles and InitDrives; folders leave Size empty.
                        node = myTreeList.AppendNode(New Object() {strDir, dirName.Name, "Folder", Nothing, dirName.Attributes, check}, pNode)
                        ' The expand button appears only when the folder has at least one entry,
                        ' and Tag True tells BeforeExpand the contents are still unloaded.
                        node.HasChildren = HasFiles(strDir)
                        If node.HasChildren Then
                            node.Tag = True
                        End If
                    Catch
                    End Try
                Next
            Catch
            End Try
            ' then get the files
            InitFiles(folderPath, pNode, check)
            myTreeList.EndUnboundLoad()
        Catch e As System.Exception
        End Try
    End Sub
    ''' <summary>
    ''' Appends one leaf node per file; any failure ends the loop but keeps the nodes already
    ''' appended.
    ''' </summary>
    Private Sub InitFiles(ByVal folderPath As String, ByVal pNode As TreeListNode, ByVal check As CheckState)
        Dim node As TreeListNode
        Dim fileName As FileInfo
        Try
            Dim strFiles() As String = Directory.GetFiles(folderPath)
            For Each strFile As String In strFiles
                fileName = New FileInfo(strFile)
                ' Size is whole KB using Math.Round's default banker's rounding: 1536 bytes is 1.5
                ' and shows 2, while 2560 bytes is 2.5 and also shows 2.
                node = myTreeList.AppendNode(New Object() {strFile, fileName.Name, "File", Math.Round(fileName.Length / 1024).ToString, fileName.Attributes, check}, pNode)
                node.HasChildren = False
            Next
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' One unchecked root per logical drive, each assumed to have children and marked unloaded, so
    ''' expanding it lists its contents through InitFolders; Size and Attributes stay empty.
    ''' </summary>
    Private Sub InitDrives()
        Dim node As TreeListNode
        myTreeList.BeginUnboundLoad()
        Try
            Dim strDrives() As String = Directory.GetLogicalDrives
            For Each strDrive As String In strDrives
                node = myTreeList.AppendNode(New Object() {strDrive, strDrive, "Logical Driver", Nothing, Nothing, CheckState.Unchecked}, Nothing)
                node.HasChildren = True
                node.Tag = True
            Next
        Catch
        End Try
        myTreeList.EndUnboundLoad()
    End Sub
    ''' <summary>
    ''' Returns True as soon as the folder holds a file, else checks for subfolders; an empty folder
    ''' gives False. Exceptions such as denied access are not caught here and reach the caller's
    ''' Try.
    ''' </summary>
    Private Function HasFiles(ByVal folderPath As String) As Boolean
        If Directory.GetFiles(folderPath).Length > 0 Then
            Return True
        End If
        If Directory.GetDirectories(folderPath).Length > 0 Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Runs on every focus change and after each toggle. It shows the node's path and check text in
    ''' the status bar and copies path, size and name into strSelectedObject. For a folder it
    ''' rebuilds the grid from that folder's own files, without descending into subfolders; files
    ''' and drives leave the grid as it was. A Nothing node blanks both captions.
    ''' </summary>
    Private Sub StatusBarDisplayText(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        If Not node Is Nothing Then
            BarStaticItem1.Caption = node.GetDisplayText("FullName")
            BarStaticItem2.Caption = node.GetDisplayText("Check")
            strSelectedObject.fullname = node.GetDisplayText("FullName")
            strSelectedObject.size = node.GetDisplayText("Size")
            strSelectedObject.name = node.GetDisplayText("Name")
            If node.GetDisplayText("Type") = "Folder" Then
                Try
                    Dim inlist As New System.Collections.ArrayList
                    Dim strsize As String = ""
                    Dim dirInfo As DirectoryInfo = New DirectoryInfo(node.GetDisplayText("FullName"))
                    Dim objFileInfo As FileInfo() = dirInfo.GetFiles("*.*")
                    If objFileInfo.Count > 0 Then
                        Dim objFI As FileInfo
                        For Each objFI In objFileInfo
                            Dim strAttributes As String = ""
                            ' Each set flag appends a short code with a leading space, so a hidden
                            ' read-only file gives " H R"; every test reads the attributes from
                            ' disk again.
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.Archive) Then strAttributes += " A"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.Compressed) Then strAttributes += " C"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.Encrypted) Then strAttributes += " E"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.Hidden) Then strAttributes += " H"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.Offline) Then strAttributes += " O"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.ReadOnly) Then strAttributes += " R"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.ReparsePoint) Then strAttributes += " RP"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.System) Then strAttributes += " S"
                            If (System.IO.File.GetAttributes(objFI.FullName) And System.IO.FileAttributes.SparseFile) Then strAttributes += " SF"
                            ' Rounded as in the tree, then shown with " KB", so 10240 bytes
                            ' becomes "10 KB".
                            strsize = Math.Round((objFI.Length / 1024)).ToString
                            inlist.Add(New Record(objFI.FullName, strsize & " KB", objFI.CreationTime, objFI.LastAccessTime, objFI.LastWriteTime, strAttributes, "", ""))
                            ' The data source is reassigned and refreshed after every added file,
                            ' so the grid shows the list while it grows.
                            Me.GridControl1.DataSource = inlist
                            Me.GridControl1.RefreshDataSource()
                        Next
                    Else
                        ' No Files - Clear
                        GridControl1.DataSource = Nothing
                        Me.GridControl1.RefreshDataSource()

                    End If
                    'Enable Ribbon Button Groups
                    If GridView1.DataRowCount > 0 Then
                        ' This method only switches the groups on, never off, so after an empty
                        ' folder they keep whatever state they had before.
                        RibbonPageGroup1.Enabled = True
                        RibbonPageGroup2.Enabled = True
                        RibbonPageGroup3.Enabled = True
                        RibbonPageGroup4.Enabled = True
                        RibbonPageGroup5.Enabled = True
                        RibbonPageGroup6.Enabled = True
                        Me.GridView1.Columns("Name").Width = 200
                        Me.GridView1.Columns("Size").Width = 75
                        Me.GridView1.Columns("HashValue").Width = 300

                        ' These columns are hidden from view but stay in the rows, so the HER
                        ' export still reads their values.
                        Me.GridView1.Columns("Created").Visible = False
                        Me.GridView1.Columns("LastAccessed").Visible = False
                        Me.GridView1.Columns("Attributes").Visible = False

                        ' Every column's auto-filter row matches by substring rather than by
                        ' prefix.
                        For Each col In Me.GridView1.Columns
                            col.OptionsFilter.AutoFilterCondition = AutoFilterCondition.Contains
                        Next
                    End If

                Catch ex As Exception
                    ' The folder could not be listed: the previous folder's files must not stay listed under its name.
                    GridControl1.DataSource = Nothing
                    Me.GridControl1.RefreshDataSource()
                    MsgBox(ex.Message)
                End Try
            End If
        Else
            BarStaticItem2.Caption = ""
            BarStaticItem1.Caption = BarStaticItem2.Caption
        End If
    End Sub
    ''' <summary>
    ''' Checked becomes Unchecked, while Unchecked and Indeterminate both become Checked. Focusing
    ''' the node first can itself rebuild the grid through FocusedNodeChanged. The new state then
    ''' goes to every loaded descendant, and the ancestors are recomputed, all inside
    ''' Begin/EndUpdate so the tree repaints once.
    ''' </summary>
    Private Sub SetCheckedNode(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode)
        Dim check As CheckState = node.GetValue("Check")
        If check = CheckState.Indeterminate OrElse check = CheckState.Unchecked Then
            check = CheckState.Checked
        Else
            check = CheckState.Unchecked
        End If
        myTreeList.FocusedNode = node
        myTreeList.BeginUpdate()
        node("Check") = check
        ' Any FocusedNodeChanged call above saw the old state, so the caption is redone here to
        ' show the new one.
        StatusBarDisplayText(myTreeList.FocusedNode)
        SetCheckedChildNodes(node, check)
        SetCheckedParentNodes(node, check)
        myTreeList.EndUpdate()

    End Sub
    ''' <summary>
    ''' Depth-first over loaded children only; folders expanded later get the state because
    ''' InitFolders passes the parent's check to the new nodes.
    ''' </summary>
    Private Sub SetCheckedChildNodes(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal check As CheckState)
        Dim i As Integer
        For i = 0 To node.Nodes.Count - 1
            node.Nodes(i)("Check") = check
            SetCheckedChildNodes(node.Nodes(i), check)
        Next i
    End Sub
    ''' <summary>
    ''' A parent takes check when every child equals it and becomes Indeterminate when any child
    ''' differs; for example, one checked and one unchecked file make their folder Indeterminate.
    ''' The recursion keeps comparing against check, so an Indeterminate parent in turn makes the
    ''' grandparent Indeterminate.
    ''' </summary>
    Private Sub SetCheckedParentNodes(ByVal node As DevExpress.XtraTreeList.Nodes.TreeListNode, ByVal check As CheckState)
        Dim i As Integer
        If node.ParentNode Is Nothing Then
            Exit Sub
        End If
        ' Flips at most once because of Exit For; True means the children are mixed.
        Dim state As Boolean = False
        For i = 0 To node.ParentNode.Nodes.Count - 1
            If Not check.Equals(node.ParentNode.Nodes(i)("Check")) Then
                state = Not state
                Exit For
            End If
        Next i
        node.ParentNode("Check") = If(state, CheckState.Indeterminate, check)
        SetCheckedParentNodes(node.ParentNode, check)
    End Sub
    ''' <summary>
    ''' Lists the full paths of checked file nodes, each followed by a CRLF, or returns a fixed
    ''' message when there are none.
    ''' </summary>
    Private Function CheckedItemsInfoMain() As String
        Dim s As String = ""
        CheckedItemsInfo(Nothing, s)
        If (s = "") Then
            s = "No checked files..."
        End If
        Return s
    End Function
    ''' <summary>
    ''' Starts at the roots when pnode is Nothing. Subtrees under an Unchecked node are skipped
    ''' entirely, Indeterminate nodes are searched but not listed, and only Checked nodes of type
    ''' File are added; only loaded nodes are visited.
    ''' </summary>
    Private Sub CheckedItemsInfo(ByVal pnode As TreeListNode, ByRef s As String)
        Dim nodes As TreeListNodes
        If (pnode Is Nothing) Then
            nodes = myTreeList.Nodes
        Else
            nodes = pnode.Nodes
        End If
        For Each node As TreeListNode In nodes
            Dim check As CheckState = node.GetValue("Check")
            If Not (check = CheckState.Unchecked) Then
                If (check = CheckState.Checked AndAlso node.GetDisplayText("Type") = "File") Then
                    s &= node.GetDisplayText("FullName") + vbCrLf
                End If
                CheckedItemsInfo(node, s)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Has no Handles clause; BarButtonItem1's ItemClick is handled by BarButtonItem1_ItemClick_1.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs)
        frmSingle.ShowDialog(Me)

    End Sub

    Private Sub BarButtonItem11_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem11.ItemClick
        Me.Close()
    End Sub
    ''' <summary>
    ''' Each hash button first locks the grid, ribbon groups and tree so rows keep their indexes
    ''' while workers hold them, then shows frmWait, sets the algorithm name and queues the workers;
    ''' HASHResult undoes the locking.
    ''' </summary>
    Private Sub BarButtonItem12_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem12.ItemClick
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        ' Workers read this shared name when they run, not when they are queued, so it must be set
        ' before HASH_Threadpool.
        strSelectedAlgorithm = "MD5"
        Call HASH_Threadpool()
    End Sub
    ''' <summary>
    ''' Results are applied on the UI thread through BeginInvoke, and this loop also runs on the UI
    ''' thread, so no decrement can run before the loop returns; threadcount can therefore only
    ''' reach zero after every row has been queued.
    ''' </summary>
    Private Sub HASH_Threadpool()
        Dim i As Integer
        For i = 0 To GridView1.RowCount
            Dim hashWorker As New classHASH
            hashWorker.index = i
            ' The index is the view's current row order and HASHResult writes back to the same
            ' index, which is why sorting and filtering are locked out by disabling the grid
            ' first.
            hashWorker.file = Trim(GridView1.GetRowCellValue(i, "Name"))
            hashWorker.HASHDelegate = New HASHClassDelegate(AddressOf HASHdone)
            System.Threading.Interlocked.Increment(threadcount)
            Try
                ' Caps the process-wide pool at 10 worker and 10 completion-port threads and is
                ' reapplied on each pass; the call returns False and changes nothing if 10 is
                ' below the processor count.
                ThreadPool.SetMaxThreads(10, 10)
                ThreadPool.QueueUserWorkItem(New WaitCallback(AddressOf hashWorker.HASH))
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Next
    End Sub
    ''' <summary>
    ''' Called on a pool thread; the grid may only be touched on the UI thread, so the result is
    ''' posted with BeginInvoke, which returns without waiting.
    ''' </summary>
    Private Sub HASHdone(ByVal index As Integer, ByVal result As String)
        If GridControl1.InvokeRequired Then
            GridControl1.BeginInvoke(New HASHClassDelegate(AddressOf HASHResult), New Object() {index, result})
        Else
            Call HASHResult(index, result)
        End If

    End Sub
    ''' <summary>
    ''' Writes the hash and the algorithm name into the row; an empty result, meaning the worker
    ''' threw, blanks HashValue and leaves Algorithm as it was. Errors while writing are ignored so
    ''' the counter below is still decremented.
    ''' </summary>
    Public Sub HASHResult(ByVal index As Integer, ByVal result As String)
        Try
            If Not result = "" Then
                Me.GridView1.SetRowCellValue(index, "HashValue", result)
                Me.GridView1.SetRowCellValue(index, "Algorithm", strSelectedAlgorithm)
            Else
                Me.GridView1.SetRowCellValue(index, "HashValue", "")
            End If

        Catch ex As Exception

        End Try

        ' The last outstanding result closes the wait form and re-enables everything the hash
        ' buttons disabled; earlier results only show how many remain.
        If System.Threading.Interlocked.Decrement(threadcount) = 0 Then

            DevExpress.XtraSplashScreen.SplashScreenManager.CloseForm()
            GridControl1.Enabled = True
            RibbonPageGroup1.Enabled = True
            RibbonPageGroup2.Enabled = True
            RibbonPageGroup3.Enabled = True
            RibbonPageGroup4.Enabled = True
            RibbonPageGroup5.Enabled = True
            RibbonPageGroup6.Enabled = True
            myTreeList.Enabled = True
            lblStatus.Caption = "Ready."
        Else
            lblStatus.Caption = threadcount & " remaining..."
        End If
        ' Sets the footer count on the Name column again after the cells change.
        Me.GridView1.Columns("Name").SummaryItem.FieldName = "Name"
        Me.GridView1.Columns("Name").SummaryItem.SummaryType = SummaryItemType.Count

    End Sub
    ''' <summary>
    ''' Same sequence as the MD5 button for SHA-1, except that the wait form is shown before the
    ''' controls are disabled.
    ''' </summary>
    Private Sub BarButtonItem13_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem13.ItemClick
        GridControl1.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        strSelectedAlgorithm = "SHA-1"
        Call HASH_Threadpool()
    End Sub
    Private Sub BarButtonItem14_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem14.ItemClick
        GridControl1.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        strSelectedAlgorithm = "SHA-256"
        Call HASH_Threadpool()
    End Sub
    Private Sub BarButtonItem15_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem15.ItemClick
        GridControl1.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        strSelectedAlgorithm = "SHA-384"
        Call HASH_Threadpool()
    End Sub
    Private Sub BarButtonItem16_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem16.ItemClick
        GridControl1.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        strSelectedAlgorithm = "SHA-512"
        Call HASH_Threadpool()
    End Sub
    Private Sub GridControl1_Click(sender As Object, e As EventArgs) Handles GridControl1.Click

    End Sub
    Private Sub GridControl1_DoubleClick(sender As Object, e As EventArgs) Handles GridControl1.DoubleClick

    End Sub
    ''' <summary>
    ''' SaveFileDialog1 serves every export, with only its filter and title changed, and the file is
    ''' written whenever FileName is non-empty after the dialog closes.
    ''' </summary>
    Private Sub BarButtonItem1_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem1.ItemClick
        SaveFileDialog1.Filter = "Excel Document|*.xls"
        SaveFileDialog1.Title = "Save a XLS File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            GridView1.ExportToXls(SaveFileDialog1.FileName)
        End If
    End Sub
    ''' <summary>
    ''' Uses the grid view's own CSV exporter, so it writes the rows and columns as the view
    ''' currently shows them.
    ''' </summary>
    Private Sub BarButtonItem3_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem3.ItemClick
        SaveFileDialog1.Filter = "Comma Separated Values File|*.csv"
        SaveFileDialog1.Title = "Save a CSV File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            GridView1.ExportToCsv(SaveFileDialog1.FileName)
        End If
    End Sub
    Private Sub BarButtonItem5_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem5.ItemClick
        SaveFileDialog1.Filter = "Portable Document Format|*.pdf"
        SaveFileDialog1.Title = "Save a PDF File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            GridView1.ExportToPdf(SaveFileDialog1.FileName)
        End If
    End Sub
    Private Sub BarButtonItem4_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem4.ItemClick
        SaveFileDialog1.Filter = "Rich Text Format|*.rtf"
        SaveFileDialog1.Title = "Save a RTF File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            GridView1.ExportToRtf(SaveFileDialog1.FileName)
        End If
    End Sub
    Private Sub BarButtonItem6_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem6.ItemClick
        ' Opens the grid control's print preview of the view as displayed.
        GridControl1.ShowPrintPreview()
    End Sub
    Private Sub BarButtonItem17_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem17.ItemClick
        frmAbout.ShowDialog(Me)
    End Sub
    Private Sub BarButtonItem18_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem18.ItemClick
        ' Mono's shell execute does not reach the desktop's opener: links are handed to xdg-open.
        System.Diagnostics.Process.Start("xdg-open", "http://www.author-site.example/software/hash-explorer/")
    End Sub
    Private Sub BarButtonItem19_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem19.ItemClick
        System.Diagnostics.Process.Start("xdg-open", "http://www.author-site.example")
    End Sub

    Private Sub BarButtonItem7_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem7.ItemClick

    End Sub
    ''' <summary>
    ''' Writes only each visible data row's trimmed HashValue, one per line, overwriting the file
    ''' because append is False; the view's current order and filter decide which rows appear.
    ''' </summary>
    Private Sub BarButtonItem21_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem21.ItemClick
        SaveFileDialog1.Filter = "Text Format|*.txt"
        SaveFileDialog1.Title = "Save a TXT File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            Dim objWriter As System.IO.StreamWriter = My.Computer.FileSystem.OpenTextFileWriter(SaveFileDialog1.FileName, False)
            Dim i As Integer
            For i = 0 To GridView1.DataRowCount - 1
                objWriter.WriteLine(Trim(GridView1.GetRowCellValue(i, "HashValue").ToString))
            Next
            objWriter.Close()

        End If
    End Sub

    ''' <summary>
    ''' Builds the same lines as the TXT export, each ending in CRLF, and puts them on the clipboard
    ''' as plain text.
    ''' </summary>
    Private Sub BarButtonItem23_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem23.ItemClick
        Dim myText As String = ""
        Dim i As Integer
        For i = 0 To GridView1.DataRowCount - 1
            myText = myText & Trim(GridView1.GetRowCellValue(i, "HashValue").ToString) & vbCrLf
        Next
        Clipboard.SetText(myText, TextDataFormat.Text)
    End Sub

    ''' <summary>
    ''' Runs on every data source change, including a reset to Nothing, and turns on the footer with
    ''' a count of the Name column so it shows how many files are listed.
    ''' </summary>
    Private Sub GridControl1_DataSourceChanged(sender As Object, e As EventArgs) Handles GridControl1.DataSourceChanged
        Me.GridView1.OptionsView.ShowFooter = True
        Me.GridView1.Columns("Name").SummaryItem.FieldName = "Name"
        Me.GridView1.Columns("Name").SummaryItem.SummaryType = SummaryItemType.Count
    End Sub
    ''' <summary>
    ''' Handles each dropped path in turn. A folder replaces the grid with its files, much as
    ''' StatusBarDisplayText does for a tree folder, while a file is left in strDroppedFile with
    ''' bIsDropped set before frmSingle opens. With several items, later folders overwrite what
    ''' earlier ones loaded, and each file opens its own modal dialog.
    ''' </summary>
    Private Sub PictureEdit1_DragDrop(sender As Object, e As DragEventArgs) Handles PictureEdit1.DragDrop
        Dim objects() As String
        objects = e.Data.GetData(DataFormats.FileDrop)

        Dim objName As String
        For Each objName In objects
            ' Set before the type check so both values describe this item when frmSingle opens.
            bIsDropped = True
            strDroppedFile = objName
            ' Check if the dropped object is a File or a Dir
            If (File.GetAttributes(strDroppedFile) And FileAttributes.Directory) = FileAttributes.Directory Then

                ' A folder is listed, not shown in the single-file dialog, so the dialog must not take it later.
                bIsDropped = False
                Me.BarStaticItem1.Caption = strDroppedFile
                Try
                    Dim inlist As New System.Collections.ArrayList
                    Dim strsize As String = ""
                    Dim dirInfo As DirectoryInfo = New DirectoryInfo(strDroppedFile)
                    Dim objFileInfo As FileInfo() = dirInfo.GetFiles("*.*")
                    If objFileInfo.Count > 0 Then
                        Dim objFI As FileInfo
                        For Each objFI In objFileInfo
                            Dim strAttributes As String = ""
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.Archive) Then strAttributes += " A"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.Compressed) Then strAttributes += " C"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.Encrypted) Then strAttributes += " E"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.Hidden) Then strAttributes += " H"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.Offline) Then strAttributes += " O"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.ReadOnly) Then strAttributes += " R"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.ReparsePoint) Then strAttributes += " RP"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.System) Then strAttributes += " S"
                            If (File.GetAttributes(objFI.FullName) And FileAttributes.SparseFile) Then strAttributes += " SF"
                            strsize = Math.Round((objFI.Length / 1024)).ToString
                            inlist.Add(New Record(objFI.FullName, strsize & " KB", objFI.CreationTime, objFI.LastAccessTime, objFI.LastWriteTime, strAttributes, "", ""))
                            GridControl1.DataSource = inlist
                            GridControl1.RefreshDataSource()
                        Next
                    Else
                        ' No Files - Clear
                        GridControl1.DataSource = Nothing
                        Me.GridControl1.RefreshDataSource()

                    End If
                    'Enable Ribbon Button Groups
                    If GridView1.DataRowCount > 0 Then
                        RibbonPageGroup1.Enabled = True
                        RibbonPageGroup2.Enabled = True
                        RibbonPageGroup3.Enabled = True
                        RibbonPageGroup4.Enabled = True
                        RibbonPageGroup5.Enabled = True
                        RibbonPageGroup6.Enabled = True
                        ' Only widths are set here; unlike StatusBarDisplayText, no columns are
                        ' hidden and no auto-filter conditions are changed.
                        Me.GridView1.Columns("Name").Width = 200
                        Me.GridView1.Columns("Size").Width = 75
                        Me.GridView1.Columns("HashValue").Width = 300


                    End If


                Catch ex As Exception
                    GridControl1.DataSource = Nothing
                    Me.GridControl1.RefreshDataSource()
                    MsgBox(ex.Message)
                End Try
            Else
                frmSingle.ShowDialog(Me)
            End If

        Next

    End Sub

    ''' <summary>
    ''' Only drags that carry file paths get the Copy effect; any other drag keeps the default None,
    ''' so the drop is refused and DragDrop never runs.
    ''' </summary>
    Private Sub PictureEdit1_DragEnter(sender As Object, e As DragEventArgs) Handles PictureEdit1.DragEnter
        ' Copy the data into File type format:
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            ' Make the Copy Cursor Effect:
            e.Effect = DragDropEffects.Copy
        End If
    End Sub
    ''' <summary>
    ''' A non-Nothing Tag means the children are unloaded. Clearing it after loading lets the node
    ''' be collapsed and expanded again without appending duplicates, and the new children take this
    ''' node's check state.
    ''' </summary>
    Private Sub myTreeList_BeforeExpand(sender As Object, e As DevExpress.XtraTreeList.BeforeExpandEventArgs) Handles myTreeList.BeforeExpand
        If (Not e.Node.Tag Is Nothing) Then
            Dim oldCursor As Cursor = Cursor.Current
            Cursor.Current = Cursors.WaitCursor
            InitFolders(e.Node.GetDisplayText("FullName"), e.Node, e.Node.GetValue("Check"))
            e.Node.Tag = Nothing
            Cursor.Current = oldCursor
        End If
    End Sub
    ''' <summary>
    ''' Folders sort before other types in ascending order and after them in descending order; equal
    ''' types keep the default comparison. For example, Folder against File in ascending order gives
    ''' -1, and File against Folder gives 1.
    ''' </summary>
    Private Sub myTreeList_CompareNodeValues(sender As Object, e As DevExpress.XtraTreeList.CompareNodeValuesEventArgs) Handles myTreeList.CompareNodeValues
        Dim type1 As String = e.Node1.GetDisplayText("Type")
        Dim type2 As String = e.Node2.GetDisplayText("Type")
        If (type1 = type2) Then
            Return
        End If
        If (type1 = "Folder") Then
            e.Result = If(e.SortOrder = SortOrder.Ascending, -1, 1)
        Else
            e.Result = If(e.SortOrder = SortOrder.Ascending, 1, -1)
        End If

    End Sub
    ''' <summary>
    ''' Only a left click on the state image, the check box drawn by GetStateImage, toggles the
    ''' node; other clicks just focus as usual.
    ''' </summary>
    Private Sub myTreeList_MouseDown(sender As Object, e As MouseEventArgs) Handles myTreeList.MouseDown

        If (e.Button <> Windows.Forms.MouseButtons.Left) Then
            Return
        End If
        Dim hi As TreeListHitInfo = myTreeList.CalcHitInfo(New Point(e.X, e.Y))
        If (hi.HitInfoType = HitInfoType.StateImage) Then
            SetCheckedNode(hi.Node)
        End If

    End Sub
    ''' <summary>
    ''' Space toggles the focused node. Enter hands a file to the desktop's default application, or
    ''' flips the expansion of a node that has children.
    ''' </summary>
    Private Sub myTreeList_KeyDown(sender As Object, e As KeyEventArgs) Handles myTreeList.KeyDown

        If (e.KeyData = Keys.Space) Then
            SetCheckedNode(myTreeList.FocusedNode)
        End If
        If (e.KeyData = Keys.Enter) Then
            If (Me.myTreeList.FocusedNode.GetDisplayText("Type") = "File") Then
                Try
                    Dim objProcess As New System.Diagnostics.Process
                    ' Mono's shell execute does not reach the desktop's opener: the file is handed to xdg-open.
                    objProcess.StartInfo.FileName = "xdg-open"
                    ' The path is wrapped in double quotes so a path with spaces stays one
                    ' argument.
                    objProcess.StartInfo.Arguments = """" & Me.myTreeList.FocusedNode.GetDisplayText("FullName") & """"
                    objProcess.StartInfo.Verb = "Open"
                    objProcess.StartInfo.WindowStyle = System.Diagnostics.ProcessWindowStyle.Normal
                    objProcess.Start()
                Catch
                End Try
            Else
                ' Expanding here also raises BeforeExpand, so a first expansion loads the folder's
                ' contents.
                If (Me.myTreeList.FocusedNode.HasChildren) Then
                    Me.myTreeList.FocusedNode.Expanded = Not Me.myTreeList.FocusedNode.Expanded
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Every focus change, by mouse or keyboard, refreshes the status bar and, for folders, the
    ''' grid.
    ''' </summary>
    Private Sub myTreeList_FocusedNodeChanged(sender As Object, e As DevExpress.XtraTreeList.FocusedNodeChangedEventArgs) Handles myTreeList.FocusedNodeChanged

        StatusBarDisplayText(e.Node)


    End Sub
    ''' <summary>
    ''' Only file nodes open frmSingle; folders and drives are ignored here.
    ''' </summary>
    Private Sub myTreeList_DoubleClick(sender As Object, e As EventArgs) Handles myTreeList.DoubleClick
        If myTreeList.FocusedNode.GetDisplayText("Type") = "File" Then
            frmSingle.ShowDialog(Me)
        End If

    End Sub
    Private Sub myTreeList_GetPreviewText(sender As Object, e As DevExpress.XtraTreeList.GetPreviewTextEventArgs) Handles myTreeList.GetPreviewText
        e.PreviewText = e.Node.GetDisplayText("FullName")
    End Sub
    ''' <summary>
    ''' Index 0 or 1 for a collapsed or expanded folder, 2 for a file, and 3 for anything else,
    ''' which here means drive roots.
    ''' </summary>
    Private Sub myTreeList_GetSelectImage(sender As Object, e As DevExpress.XtraTreeList.GetSelectImageEventArgs) Handles myTreeList.GetSelectImage
        If e.Node.GetDisplayText("Type") = "Folder" Then
            e.NodeImageIndex = If(e.Node.Expanded, 1, 0)
            Return
        End If
        If e.Node.GetDisplayText("Type") = "File" Then
            e.NodeImageIndex = 2
            Return
        End If
        e.NodeImageIndex = 3
    End Sub
    ''' <summary>
    ''' Unchecked maps to 0, Checked to 1 and Indeterminate to 2; myTreeList_MouseDown treats a
    ''' click on this image as a toggle.
    ''' </summary>
    Private Sub myTreeList_GetStateImage(sender As Object, e As DevExpress.XtraTreeList.GetStateImageEventArgs) Handles myTreeList.GetStateImage
        Select Case CType(e.Node.GetValue("Check"), CheckState)
            Case CheckState.Unchecked
                e.NodeImageIndex = 0
            Case CheckState.Checked
                e.NodeImageIndex = 1
            Case Else
                e.NodeImageIndex = 2
        End Select

    End Sub

    ''' <summary>
    ''' Keeps the drop target's visibility in step with the toggle; frmMain_Closing stores the
    ''' toggle state.
    ''' </summary>
    Private Sub BarToggleSwitchItem4_CheckedChanged(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarToggleSwitchItem4.CheckedChanged
        If BarToggleSwitchItem4.Checked Then
            PictureEdit1.Visible = True
        Else
            PictureEdit1.Visible = False
        End If
    End Sub
    ''' <summary>
    ''' Same locking and queueing as the hash buttons; the value lands in HashValue, and the
    ''' Algorithm column reads "SHANNON'S ENTROPY".
    ''' </summary>
    Private Sub BarButtonItem24_ItemClick_1(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem24.ItemClick
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        strSelectedAlgorithm = "SHANNON'S ENTROPY"
        Call HASH_Threadpool()
    End Sub
    Private Sub SkinRibbonGalleryBarItem1_ItemPress(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles SkinRibbonGalleryBarItem1.ItemPress
    End Sub

    Private Sub frmMain_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' Saves the skin and drag-and-drop toggle that frmMain_Load reads back on the next start.
        My.Settings.Theme = UserLookAndFeel.Default.SkinName
        My.Settings.DragDrop = BarToggleSwitchItem4.Checked
    End Sub

    Private Sub BarButtonItem27_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem27.ItemClick
        GridControl1.Enabled = False
        SplashScreenManager.ShowForm(GetType(frmWait))
        GridControl1.Enabled = False
        RibbonPageGroup1.Enabled = False
        RibbonPageGroup2.Enabled = False
        RibbonPageGroup3.Enabled = False
        RibbonPageGroup4.Enabled = False
        RibbonPageGroup5.Enabled = False
        RibbonPageGroup6.Enabled = False
        myTreeList.Enabled = False
        strSelectedAlgorithm = "RIPEMD-160"
        Call HASH_Threadpool()
    End Sub
    ''' <summary>
    ''' Writes one line per visible data row: Name, Size, Created, LastAccessed, Modified,
    ''' Attributes, Algorithm and HashValue, each trimmed and joined by commas, with no header or
    ''' quoting. Dates go through Trim's string conversion, so they take the current culture's
    ''' format.
    ''' </summary>
    Private Sub BarButtonItem20_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem20.ItemClick
        SaveFileDialog1.Filter = "Hash Explorer Results |*.HER"
        SaveFileDialog1.Title = "Save a HER File"
        SaveFileDialog1.ShowDialog()

        If SaveFileDialog1.FileName <> "" Then
            ' Using statement to close and dispose StreamWriter
            Using objWriter As New System.IO.StreamWriter(SaveFileDialog1.FileName)
                Dim i As Integer
                For i = 0 To GridView1.DataRowCount - 1
                    objWriter.WriteLine(Trim(GridView1.GetRowCellValue(i, "Name")) & _
                    "," & Trim(GridView1.GetRowCellValue(i, "Size")) & "," & Trim(GridView1.GetRowCellValue(i, "Created")) & "," & Trim(GridView1.GetRowCellValue(i, "LastAccessed")) & "," & Trim(GridView1.GetRowCellValue(i, "Modified")) & "," & _
                    Trim(GridView1.GetRowCellValue(i, "Attributes")) & "," & Trim(GridView1.GetRowCellValue(i, "Algorithm")) & "," & Trim(GridView1.GetRowCellValue(i, "HashValue")))

                Next
            End Using
            MsgBox("Save Complete.", vbInformation, "Hash Explorer - Save Results")

        End If
    End Sub
    Private Sub BarButtonItem22_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BarButtonItem22.ItemClick
        frmCompareSaved.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Work item for one row, holding the row index and path captured on the UI thread so the pool
    ''' thread never reads the grid. HASH passes the shared algorithm name and the path to CalcFile
    ''' and reports the result through HASHDelegate. Any exception is reported as an empty string,
    ''' so a file that fails still reports and lets threadcount fall.
    ''' </summary>
    Private Class classHASH
        Public index As Integer
        Public file As String
        Public HASHDelegate As HASHClassDelegate
        Public Sub HASH(ByVal callback As Object)

            Try
                HASHDelegate.Invoke(index, CalcFile(strSelectedAlgorithm, file))

            Catch ex As Exception

                HASHDelegate.Invoke(index, "")
            End Try
        End Sub

    End Class
End Class
