Public Class frmCompareSaved
    Friend Shared ReadOnly imgMatch As Image = SystemIcons.Information.ToBitmap
    Friend Shared ReadOnly imgMismatch As Image = SystemIcons.Error.ToBitmap

    ''' <summary>
    ''' Runs each time the dialog is shown: asks for a .HER file (cancelling closes the form), then
    ''' lists each saved line with an image telling whether the file's value is still the saved one.
    ''' A file that is gone or can't be read gives "" and so does not match.
    ''' </summary>
    Private Sub frmCompareSaved_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Return
        OpenFileDialog1.Filter = "Hash Explorer Results |*.HER"
        OpenFileDialog1.Title = "Open a HER File"
        OpenFileDialog1.FileName = ""
        If OpenFileDialog1.ShowDialog(Me) <> DialogResult.OK Then
            Me.Close()
            Return
        End If
        lblFile.Text = OpenFileDialog1.FileName
        Dim inlist As New List(Of RecordVerify)
        For Each strLine As String In System.IO.File.ReadAllLines(OpenFileDialog1.FileName)
            ' Name, Size, Created, LastAccessed, Modified, Attributes, Algorithm, HashValue
            Dim f() As String = strLine.Split(","c)
            If f.Length < 8 Then Continue For
            Dim strValue As String = CalcFile(f(6), f(0))
            Dim img As Image = If(strValue <> "" AndAlso strValue = f(7), imgMatch, imgMismatch)
            inlist.Add(New RecordVerify(img, f(0), f(1), f(2), f(3), f(4), f(5), f(6), f(7)))
        Next
        GridControl1.DataSource = inlist
        GridView1.Columns("Name").Width = 200
        GridView1.Columns("HashValue").Width = 300
    End Sub
End Class
