Imports DevExpress.XtraTreeList

Public Class DialogTests
    ''' <summary>Answers the single-file dialog: notes its file and rows, then closes it.</summary>
    Private Shared Sub NoteSingle(noted As List(Of String))
        ' The handler notes nothing and returns False for any form that is not frmSingle. For a
        ' frmSingle it notes the file label first and then one entry per grid row.
        Answer(Function(f)
                   Dim dialog = TryCast(f, frmSingle)
                   If dialog Is Nothing Then Return False
                   noted.Add(dialog.lblFile.Text)
                   ' Zip pairs the two columns row by row and stops at the shorter one, so a row
                   ' with Algorithm "MD5" and its HashValue gives "MD5=" followed by that value.
                   noted.AddRange(Column(dialog.GridView1, "Algorithm").Zip(Column(dialog.GridView1, "HashValue"), Function(a, v) a & "=" & v))
                   dialog.Close()
                   Return True
               End Function)
    End Sub

    <Fact>
    Public Sub DoubleClickOrDropShowsEveryValueOfTheFile()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   ' Two cases share one form. A dropped file must open the single-file dialog for
                   ' that file. A dropped folder must not, so the later double-click on the tree
                   ' is what produces the noted entries.
                   Dim node = Open(form, folder)
                   Press(node, Keys.Enter)
                   Dim noted As New List(Of String)
                   NoteSingle(noted)
                   Dim data As New DataObject(DataFormats.FileDrop, New String() {IO.Path.Combine(folder, "b.txt")})
                   Raise(form.PictureEdit1, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   ' Only the file label is checked for the dropped file, and the list is cleared
                   ' before the folder case.
                   Assert.Equal(folder & "/b.txt", noted(0))
                   noted.Clear()
                   ' A dropped folder is listed and leaves the next double-click to the tree.
                   data = New DataObject(DataFormats.FileDrop, New String() {folder})
                   Raise(form.PictureEdit1, "OnDragDrop", New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
                   NoteSingle(noted)
                   Dim tree = Find(Of TreeList)(form)
                   ' Nodes(1) indexes the node's children in the order they were loaded, so that
                   ' order decides which file is double-clicked. The assertion below expects
                   ' a.txt.
                   tree.FocusedNode = node.Nodes(1)
                   Raise(tree, "OnDoubleClick", EventArgs.Empty)
                   ' The expected list is the file label and then one entry per algorithm in grid
                   ' order. The entropy entry is computed with modMain.ShannonEntropy on "abc"
                   ' rather than written out, so the test follows that function's formatting.
                   Assert.Equal({folder & "/a.txt",
                                 "MD5=900150983cd24fb0d6963f7d28e17f72",
                                 "SHA-1=a9993e364706816aba3e25717850c26c9cd0d89d",
                                 "SHA-256=ba7816bf8f01cfea414140de5dae2223b00361a396177a9cb410ff61f20015ad",
                                 "SHA-384=cb00753f45a35e8bb5a03d699ac65007272c32ab0eded1631a8b605a43ff5bed8086072ba1e7cc2358baeca134c825a7",
                                 "SHA-512=ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f",
                                 "RIPEMD-160=8eb208f7e05d987a9b044a8e98c6b087f15a0bfc",
                                 "SHANNON'S ENTROPY=" & modMain.ShannonEntropy("abc")}, noted)
               End Sub)
    End Sub

    <Fact>
    Public Sub VerifyShowsWhetherEachSavedValueStillMatches()
        Dim folder = TempTree()
        Dim her = IO.Path.Combine(folder, "results.HER")
        Ui.Run(Sub()
                   Dim form = Hashed(folder)
                   ' Both answers are queued before the ribbon click so they are in place when the
                   ' dialogs it opens appear.
                   FileDialogAnswer(her)
                   Answer(Function(f)
                              If f.Text <> "Hash Explorer - Save Results" Then Return False
                              f.Close()
                              Return True
                          End Function)
                   ClickRibbon(form, "Save Results")
                   ' verify runs one verification and returns each listed file's status image
                   ' keyed by file name. A name listed twice keeps the image of its last row.
                   Dim verify = Function()
                                    Dim statuses As New Dictionary(Of String, Image)
                                    FileDialogAnswer(her, Function(f)
                                                              Dim dialog = TryCast(f, frmCompareSaved)
                                                              If dialog Is Nothing Then Return False
                                                              For i = 0 To dialog.GridView1.DataRowCount - 1
                                                                  ' Statuses are later checked with Assert.Same, so
                                                                  ' the dialog must hand out the shared imgMatch and
                                                                  ' imgMismatch images themselves, not copies.
                                                                  statuses(IO.Path.GetFileName(CStr(dialog.GridView1.GetRowCellValue(i, "Name")))) = CType(dialog.GridView1.GetRowCellValue(i, "Status"), Image)
                                                              Next
                                                              dialog.Close()
                                                              Return True
                                                          End Function)
                                    ClickRibbon(form, "Verify Against Saved Results")
                                    Return statuses
                                End Function
                   Dim before = verify()
                   Assert.Same(frmCompareSaved.imgMatch, before("a.txt"))
                   Assert.Same(frmCompareSaved.imgMatch, before("b.txt"))
                   ' One file is changed and one deleted, and a deleted file is expected to show
                   ' the same imgMismatch as a changed one.
                   IO.File.WriteAllText(IO.Path.Combine(folder, "a.txt"), "changed")
                   IO.File.Delete(IO.Path.Combine(folder, "b.txt"))
                   Dim after = verify()
                   Assert.Same(frmCompareSaved.imgMismatch, after("a.txt"))
                   Assert.Same(frmCompareSaved.imgMismatch, after("b.txt"))
                   ' Cancelling the file dialog closes the form.
                   FileDialogAnswer(Nothing)
                   ClickRibbon(form, "Verify Against Saved Results")
                   ' Only visible frmCompareSaved forms count, so a hidden instance would still
                   ' let this pass.
                   Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmCompareSaved AndAlso f.Visible)
               End Sub)
    End Sub
End Class
