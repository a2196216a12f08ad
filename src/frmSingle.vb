Public Class frmSingle
    ''' <summary>
    ''' Runs each time the dialog is shown. A dropped file is taken once: bIsDropped is cleared, so a
    ''' later double-click in the tree shows the tree's file.
    ''' </summary>
    Private Sub frmSingle_VisibleChanged(sender As Object, e As EventArgs) Handles Me.VisibleChanged
        If Not Me.Visible Then Return
        Dim strFile As String = strSelectedObject.fullname
        If bIsDropped Then
            strFile = strDroppedFile
            bIsDropped = False
        End If
        lblFile.Text = strFile
        Dim inlist As New List(Of Record_Single)
        For Each strAlgorithm As String In {"MD5", "SHA-1", "SHA-256", "SHA-384", "SHA-512", "RIPEMD-160", "SHANNON'S ENTROPY"}
            inlist.Add(New Record_Single(strAlgorithm, CalcFile(strAlgorithm, strFile)))
        Next
        GridControl1.DataSource = inlist
        GridView1.Columns("Algorithm").Width = 140
        GridView1.Columns("HashValue").Width = 600
    End Sub
End Class
