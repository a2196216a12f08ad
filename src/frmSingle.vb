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
        Dim inlist As New List(Of Record_Single) From {
            New Record_Single("MD5", MD5CalcFile(strFile)),
            New Record_Single("SHA-1", SHACalcFile(strFile)),
            New Record_Single("SHA-256", SHA256CalcFile(strFile)),
            New Record_Single("SHA-384", SHA384CalcFile(strFile)),
            New Record_Single("SHA-512", SHA512CalcFile(strFile)),
            New Record_Single("RIPEMD-160", RIPEMD160CalcFile(strFile)),
            New Record_Single("SHANNON'S ENTROPY", SHANNON_ENTROPYCalcFile(strFile))}
        GridControl1.DataSource = inlist
        GridView1.Columns("Algorithm").Width = 140
        GridView1.Columns("HashValue").Width = 600
    End Sub
End Class
