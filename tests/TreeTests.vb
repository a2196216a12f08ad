Imports DevExpress.XtraTreeList
Imports DevExpress.XtraTreeList.Nodes

Public Class TreeTests
    ''' <summary>
    ''' Reads the Name display text of each child, in the node's current order.
    ''' </summary>
    Private Shared Function Names(node As TreeListNode) As String()
        Return node.Nodes.Select(Function(n) n.GetDisplayText("Name")).ToArray()
    End Function

    <Fact>
    Public Sub ExpandingAFolderShowsFoldersThenFilesOnce()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   ' Open presses Enter on each ancestor from "/" down and returns the folder's
                   ' node without expanding it.
                   Dim node = Open(form, folder)
                   ' The folder reports children before it has been expanded, so it can be opened
                   ' with Enter.
                   Assert.True(node.HasChildren)
                   Press(node, Keys.Enter)
                   Assert.True(node.Expanded)
                   ' Folders come first and files after them.
                   Assert.Equal({"sub", "a.txt", "b.txt"}, Names(node))
                   ' A file node's Text is not its Name display text alone: four spaces and a
                   ' number follow the name.
                   Assert.Equal("b.txt    0", node.Nodes(2).Text)
                   ' Image 0 marks a folder and image 2 marks a file.
                   Assert.Equal({0, 2, 2}, node.Nodes.Select(Function(n) CType(n, TreeNode).ImageIndex))
                   Assert.True(node.Nodes(0).HasChildren)
                   ' Collapsing and expanding again must not add the children a second time; the
                   ' count stays at 3.
                   Press(node, Keys.Enter)
                   Press(node, Keys.Enter)
                   Assert.Equal(3, node.Nodes.Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub FocusingAFolderListsItsFilesInTheGrid()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   ' Selecting the folder's node fills the grid with that folder's files only, so
                   ' sub is not listed.
                   List(form, folder)
                   Assert.Equal(2, form.GridView1.DataRowCount)
                   ' The names are sorted before comparing because the grid's row order is not
                   ' under test; paths are joined with "/".
                   Assert.Equal({folder & "/a.txt", folder & "/b.txt"}, Column(form.GridView1, "Name").OrderBy(Function(n) n))
                   ' A three-byte file shows as "0 KB", and no hash is shown until one is
                   ' calculated.
                   Assert.Equal("0 KB", form.GridView1.GetRowCellValue(0, "Size"))
                   Assert.Equal("", form.GridView1.GetRowCellValue(0, "HashValue"))
                   Dim shown = form.GridView1.Columns.Where(Function(c) c.Visible).Select(Function(c) c.FieldName)
                   Assert.Equal({"Name", "Size", "Modified", "Algorithm", "HashValue"}, shown)
                   ' The first status item holds the listed folder's path.
                   Assert.Equal(folder, StatusText(form)(0))
                   Assert.True(Find(Of GroupBox)(form, Function(g) g.Text = "Hash Algorithms").Enabled)
                   ' The footer shows the count of the Name column, here 2.
                   Assert.Equal("Name: 2", form.GridControl1.Footer.Text)
                   ' A folder without files clears the grid.
                   Dim tree = Find(Of TreeList)(form)
                   ' Expanding first loads sub's node, so Nodes(0) exists. Deleting inner.txt
                   ' before focusing sub leaves sub with no files to list.
                   tree.FocusedNode.Expanded = True
                   IO.File.Delete(IO.Path.Combine(folder, "sub", "inner.txt"))
                   tree.FocusedNode = tree.FocusedNode.Nodes(0)
                   Assert.Equal(0, form.GridView1.DataRowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub SpaceChecksANodeItsChildrenFollowAndItsParentsBecomeIndeterminate()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   Dim node = Open(form, folder)
                   Press(node, Keys.Enter)
                   ' Space toggles the node's check. Its children take the same state, and its
                   ' parent becomes Indeterminate because the parent's other children stay
                   ' unchecked.
                   Press(node, Keys.Space)
                   Assert.Equal(CheckState.Checked, node("Check"))
                   Assert.All(node.Nodes, Sub(n) Assert.Equal(CheckState.Checked, n("Check")))
                   Assert.Equal(CheckState.Indeterminate, node.ParentNode("Check"))
                   ' State image 1 mirrors the Checked state on the node itself.
                   Assert.Equal(1, CType(node, TreeNode).StateImageIndex)
                   ' A folder expanded later hands its state to its new children.
                   Press(node.Nodes(0), Keys.Enter)
                   Assert.Equal(CheckState.Checked, node.Nodes(0).Nodes(0)("Check"))
                   ' Unchecking one child makes the folder mixed; unchecking all makes it follow.
                   Press(node.Nodes(1), Keys.Space)
                   Assert.Equal(CheckState.Indeterminate, node("Check"))
                   Press(node.Nodes(2), Keys.Space)
                   Press(node.Nodes(0), Keys.Space)
                   Assert.Equal(CheckState.Unchecked, node("Check"))
               End Sub)
    End Sub

    <Fact>
    Public Sub FoldersSortBeforeFilesInEitherOrder()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   Dim node = Open(form, folder)
                   Press(node, Keys.Enter)
                   ' The handler is private, so it is found by reflection and called with fresh
                   ' arguments to read its result directly.
                   Dim handler = GetType(frmMain).GetMethod("myTreeList_CompareNodeValues", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                   Dim compare = Function(a As TreeListNode, b As TreeListNode, order As SortOrder)
                                     Dim e As New CompareNodeValuesEventArgs(a, b, order)
                                     handler.Invoke(form, {Nothing, e})
                                     ' A comparison that sets no result counts as 0 here.
                                     Return If(e.HasResult, e.Result, 0)
                                 End Function
                   Dim subFolder = node.Nodes(0), file = node.Nodes(1)
                   ' Folder before file gives -1 when ascending.
                   Assert.Equal(-1, compare(subFolder, file, SortOrder.Ascending))
                   Assert.Equal(1, compare(file, subFolder, SortOrder.Ascending))
                   ' Under Descending the signs flip, so folders still come first after the tree
                   ' reverses the order.
                   Assert.Equal(1, compare(subFolder, file, SortOrder.Descending))
                   Assert.Equal(-1, compare(file, subFolder, SortOrder.Descending))
                   ' Two files compare as 0 here, which leaves their order to the tree's own
                   ' comparison.
                   Assert.Equal(0, compare(file, node.Nodes(2), SortOrder.Ascending))
               End Sub)
    End Sub

    <Fact>
    Public Sub DroppingAFolderListsItsFiles()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   Dim data As New DataObject(DataFormats.FileDrop, New String() {folder})
                   ' The data carries the folder path in the FileDrop format, as a drag from a
                   ' file manager does.
                   Dim e As New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.None)
                   Raise(form.PictureEdit1, "OnDragEnter", e)
                   ' DragEnter must offer Copy for file-drop data, or the drop would not be
                   ' allowed.
                   Assert.Equal(DragDropEffects.Copy, e.Effect)
                   ' The same arguments are passed on to the drop, which lists the folder as if it
                   ' had been focused in the tree.
                   Raise(form.PictureEdit1, "OnDragDrop", e)
                   Assert.Equal(2, form.GridView1.DataRowCount)
                   Assert.Equal({folder & "/a.txt", folder & "/b.txt"}, Column(form.GridView1, "Name").OrderBy(Function(n) n))
                   Assert.Equal(folder, StatusText(form)(0))
               End Sub)
    End Sub

    <Fact>
    Public Sub EnterOnAFileHandsItToTheSystemsOpener()
        Dim folder = TempTree()
        ' A stand-in opener first on the PATH notes what it is handed.
        Dim noted = IO.Path.Combine(folder, "noted")
        IO.File.WriteAllText(IO.Path.Combine(folder, "sub", "xdg-open"), "#!/bin/sh" & vbLf & "echo ""$1"" > " & noted & vbLf)
        Process.Start("chmod", "+x " & IO.Path.Combine(folder, "sub", "xdg-open")).WaitForExit()
        Dim path = Environment.GetEnvironmentVariable("PATH")
        ' The script's folder is put first on PATH, so the opener lookup finds it before any
        ' other.
        Environment.SetEnvironmentVariable("PATH", IO.Path.Combine(folder, "sub") & ":" & path)
        Try
            WithMain(Sub(form)
                       Dim node = Open(form, folder)
                       Press(node, Keys.Enter)
                       ' Nodes(1) is a.txt, which comes after the folder sub; Enter on a file
                       ' hands its full path to the opener.
                       Press(node.Nodes(1), Keys.Enter)
                       WaitFor(Function() IO.File.Exists(noted) AndAlso IO.File.ReadAllText(noted).Trim() = folder & "/a.txt")
                   End Sub)
        Finally
            ' PATH is restored in Finally, so a failed test still leaves later tests with the
            ' previous PATH.
            Environment.SetEnvironmentVariable("PATH", path)
        End Try
    End Sub
End Class
