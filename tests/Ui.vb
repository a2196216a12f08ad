Imports System.Collections.Concurrent
Imports System.Reflection
Imports System.Threading

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Runs every test's window work on one UI thread, and drives controls as a user does.</summary>
Public Module Ui
    Private ReadOnly work As New BlockingCollection(Of Action)
    Private thread As Thread

    Public Sub Run(action As Action)
        If thread Is Nothing Then
            thread = New Thread(Sub()
                                    For Each a In work.GetConsumingEnumerable()
                                        a()
                                    Next
                                End Sub) With {.IsBackground = True}
            thread.SetApartmentState(ApartmentState.STA)
            thread.Start()
        End If
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEventSlim
        work.Add(Sub()
                     Try
                         action()
                     Catch ex As Exception
                         failure = ex
                     End Try
                     done.Set()
                 End Sub)
        ' A window left open by a fault fails the test instead of hanging the run.
        If Not done.Wait(TimeSpan.FromSeconds(60)) Then Throw New TimeoutException("the UI thread did not finish")
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>Lets the UI thread work until the condition holds; fails after the time-out.</summary>
    Public Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20)
        Dim limit = DateTime.Now.AddSeconds(seconds)
        Do Until condition()
            If DateTime.Now > limit Then Throw New TimeoutException("condition not met")
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

    Public Function Find(Of T As Control)(root As Control, Optional test As Func(Of T, Boolean) = Nothing) As T
        For Each child As Control In root.Controls
            Dim hit = TryCast(child, T)
            If hit IsNot Nothing AndAlso (test Is Nothing OrElse test(hit)) Then Return hit
            hit = Find(child, test)
            If hit IsNot Nothing Then Return hit
        Next
        Return Nothing
    End Function

    Public Function StartMain() As frmMain
        Dim form As New frmMain
        form.Show()
        WaitFor(Function() form.Visible)
        Application.DoEvents()
        Return form
    End Function

    ''' <summary>Clicks a ribbon button: its page is selected first, as a user does.</summary>
    Public Sub ClickRibbon(form As Form, caption As String)
        Dim button = Find(Of Button)(form, Function(b) b.Text = caption)
        Dim page = CType(button.Parent.Parent.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
        Application.DoEvents()
        button.PerformClick()
    End Sub

    Public Function MenuItem(form As Form, caption As String) As ToolStripMenuItem
        Dim menu = Find(Of Button)(form, Function(b) b.ContextMenuStrip IsNot Nothing).ContextMenuStrip
        Return menu.Items.OfType(Of ToolStripMenuItem).SelectMany(Function(i) {i}.Concat(i.DropDownItems.OfType(Of ToolStripMenuItem))).First(Function(i) i.Text = caption)
    End Function

    ''' <summary>A column of a grid's rows as text, in row order.</summary>
    Public Function Column(view As DevExpress.XtraGrid.Views.Grid.GridView, field As String) As String()
        Return Enumerable.Range(0, view.DataRowCount).Select(Function(i) CStr(view.GetRowCellValue(i, field))).ToArray()
    End Function

    Public Function StatusText(form As Form) As String()
        Return Find(Of StatusStrip)(form).Items.OfType(Of ToolStripItem).Select(Function(i) i.Text).ToArray()
    End Function

    ''' <summary>Calls a control's protected On... method, the way the control does on user input.</summary>
    Public Sub Raise(control As Object, method As String, e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>Answers the next modal window for which answer returns True, from a timer on the UI thread.</summary>
    Public Sub Answer(answer As Func(Of Form, Boolean))
        Dim timer As New System.Windows.Forms.Timer With {.Interval = 200}
        AddHandler timer.Tick, Sub()
                                   For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
                                       If f.Visible AndAlso answer(f) Then
                                           timer.Stop()
                                           timer.Dispose()
                                           Return
                                       End If
                                   Next
                               End Sub
        timer.Start()
    End Sub
End Module

''' <summary>A temporary folder holding sub/inner.txt, a.txt ("abc") and b.txt ("aab").</summary>
Public Module Fixture
    Public Function TempTree() As String
        Dim root = IO.Path.Combine(IO.Path.GetTempPath(), "cytenor-" & Guid.NewGuid().ToString("N"))
        IO.Directory.CreateDirectory(IO.Path.Combine(root, "sub"))
        IO.File.WriteAllText(IO.Path.Combine(root, "sub", "inner.txt"), "inner")
        IO.File.WriteAllText(IO.Path.Combine(root, "a.txt"), "abc")
        IO.File.WriteAllText(IO.Path.Combine(root, "b.txt"), "aab")
        Return root
    End Function

    Public Sub Press(node As DevExpress.XtraTreeList.Nodes.TreeListNode, key As Keys)
        Dim tree = CType(DirectCast(node, TreeNode).TreeView, DevExpress.XtraTreeList.TreeList)
        tree.FocusedNode = node
        Raise(tree, "OnKeyDown", New KeyEventArgs(key))
    End Sub

    ''' <summary>Opens the main window's tree from the root drive down to path with Enter, as a user does.</summary>
    Public Function Open(form As frmMain, path As String) As DevExpress.XtraTreeList.Nodes.TreeListNode
        Dim node = Find(Of DevExpress.XtraTreeList.TreeList)(form).Nodes.First(Function(n) n.GetDisplayText("FullName") = "/")
        For Each part In path.Split("/"c).Where(Function(p) p <> "")
            Press(node, Keys.Enter)
            node = node.Nodes.First(Function(n) n.GetDisplayText("Name") = part)
        Next
        Return node
    End Function

    ''' <summary>Lists a folder in the grid by focusing its node in the tree.</summary>
    Public Sub List(form As frmMain, path As String)
        Dim node = Open(form, path)
        DirectCast(node, TreeNode).TreeView.SelectedNode = node
    End Sub

    ''' <summary>Starts the main window on the UI thread, runs the steps on it, then closes it.</summary>
    Public Sub WithMain(steps As Action(Of frmMain))
        Run(Sub()
                Dim form = StartMain()
                steps(form)
                form.Close()
            End Sub)
    End Sub
End Module

Public Module Dialogs
    ''' <summary>Answers the next file dialog with a path, or cancels it when path is Nothing; then answers the next window with after.</summary>
    Public Sub FileDialogAnswer(path As String, Optional after As Func(Of Form, Boolean) = Nothing)
        Answer(Function(f)
                   If f.GetType().FullName <> "System.Windows.Forms.CommonDialog+DialogForm" Then Return False
                   If path IsNot Nothing Then Find(Of ComboBox)(f, Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   Find(Of Button)(f, Function(b) If(path Is Nothing, b.Text = "Cancel", b.Text = "Save" OrElse b.Text = "Open")).PerformClick()
                   If after IsNot Nothing Then Answer(after)
                   Return True
               End Function)
    End Sub

    ''' <summary>Lists the temporary tree's folder and hashes it with MD5.</summary>
    Public Function Hashed(folder As String) As frmMain
        Dim form = StartMain()
        ' The file dialogs open in the test's folder, whatever folder the last run left behind.
        form.SaveFileDialog1.InitialDirectory = folder
        Global.CyteNor.My.MyProject.Forms.frmCompareSaved.OpenFileDialog1.InitialDirectory = folder
        List(form, folder)
        ClickRibbon(form, "Calculate MD5")
        WaitFor(Function() form.GridControl1.Enabled)
        Return form
    End Function
End Module
