''' <summary>
''' Tests hashing along two paths: through the main window, where a ribbon button hashes every
''' listed file, and directly through the module's per-algorithm functions and the entropy class on
''' the fixture files. The window tests must list the fixture folder first, then start the command
''' and wait for the grid to be enabled again before reading any cell. Cell looks up a row by file
''' name and then reads another column of that same row.
''' </summary>
Public Class HashTests
    Private Shared Function Cell(form As frmMain, file As String, field As String) As String
        ' The Name column holds full paths, so the row is matched by suffix; if no name matches,
        ' FindIndex gives -1 and the indexing below throws.
        Dim row = Array.FindIndex(Column(form.GridView1, "Name"), Function(n) n.EndsWith(file))
        ' Column returns values in row order, so the index found in the Name column also addresses
        ' this column.
        Return Column(form.GridView1, field)(row)
    End Function

    Private Shared Sub RunAndWait(form As frmMain, caption As String)
        ClickRibbon(form, caption)
        ' The grid is disabled while the command runs, so this check made straight after the click
        ' shows that the work actually started.
        Assert.False(form.GridControl1.Enabled)
        WaitFor(Function() form.GridControl1.Enabled)
        ' Once the grid is enabled again, the run must also have ended with the last status item
        ' reading "Ready." and no wait window left open.
        Assert.Equal("Ready.", StatusText(form).Last())
        Assert.DoesNotContain(Application.OpenForms.Cast(Of Form), Function(f) TypeOf f Is frmWait)
    End Sub

    <Fact>
    Public Sub CalculateMD5FillsEachRowAndAnUnreadableFileGetsAnEmptyHash()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   List(form, folder)
                   ' The file is deleted after listing, so its row stays in the grid but the file
                   ' can no longer be read when hashed.
                   IO.File.Delete(IO.Path.Combine(folder, "b.txt"))
                   RunAndWait(form, "Calculate MD5")
                   Assert.Equal("900150983cd24fb0d6963f7d28e17f72", Cell(form, "a.txt", "HashValue"))
                   Assert.Equal("MD5", Cell(form, "a.txt", "Algorithm"))
                   Assert.Equal("", Cell(form, "b.txt", "HashValue"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ShannonFillsEachRowWithItsEntropy()
        Dim folder = TempTree()
        WithMain(Sub(form)
                   List(form, folder)
                   RunAndWait(form, "Shannon")
                   ' a.txt holds "abc": three symbols, each with probability 1/3, so the entropy
                   ' is log2 3 ≈ 1.585. The grid text is parsed and compared to 9 decimal places.
                   Assert.Equal(Math.Log(3, 2), CDbl(Cell(form, "a.txt", "HashValue")), 9)
                   Assert.Equal("SHANNON'S ENTROPY", Cell(form, "a.txt", "Algorithm"))
               End Sub)
    End Sub

    <Fact>
    Public Sub DigestsMatchPublishedVectorsAndAMissingFileGivesEmpty()
        Dim file = IO.Path.Combine(TempTree(), "a.txt")
        ' a.txt holds the three bytes "abc"; each expected string is the lowercase hex digest of
        ' those bytes.
        Assert.Equal("900150983cd24fb0d6963f7d28e17f72", modMain.MD5CalcFile(file))
        Assert.Equal("a9993e364706816aba3e25717850c26c9cd0d89d", modMain.SHACalcFile(file))
        Assert.Equal("ba7816bf8f01cfea414140de5dae2223b00361a396177a9cb410ff61f20015ad", modMain.SHA256CalcFile(file))
        Assert.Equal("cb00753f45a35e8bb5a03d699ac65007272c32ab0eded1631a8b605a43ff5bed8086072ba1e7cc2358baeca134c825a7", modMain.SHA384CalcFile(file))
        Assert.Equal("ddaf35a193617abacc417349ae20413112e6fa4e89a97ea20a9eeee64b55d39a2192992a274fc1a836ba3c23a3feebbd454d4423643ce80e2a9ac94fa54ca49f", modMain.SHA512CalcFile(file))
        Assert.Equal("8eb208f7e05d987a9b044a8e98c6b087f15a0bfc", modMain.RIPEMD160CalcFile(file))
        Dim missing = file & ".gone"
        ' For a path that does not exist, each of these seven functions, entropy included, returns
        ' an empty string rather than throwing.
        Assert.All({modMain.MD5CalcFile(missing), modMain.SHACalcFile(missing), modMain.SHA256CalcFile(missing), modMain.SHA384CalcFile(missing),
                    modMain.SHA512CalcFile(missing), modMain.RIPEMD160CalcFile(missing), modMain.SHANNON_ENTROPYCalcFile(missing)}, Sub(v) Assert.Equal("", v))
    End Sub

    <Fact>
    Public Sub EntropyOfAabIsAbout0918AndOfAnEmptyFileZero()
        Dim folder = TempTree()
        ' b.txt holds "aab": p(a)=2/3 and p(b)=1/3, so -(2/3·log2(2/3) + 1/3·log2(1/3)) ≈
        ' 0.918295834.
        Assert.Equal(0.918295834, New DataEntropy.DataEntropyUTF8(IO.Path.Combine(folder, "b.txt")).Entropy, 9)
        IO.File.WriteAllText(IO.Path.Combine(folder, "empty"), "")
        ' An empty file must give exactly 0.0, since no precision is passed.
        Assert.Equal(0.0, New DataEntropy.DataEntropyUTF8(IO.Path.Combine(folder, "empty")).Entropy)
    End Sub
End Class
