Namespace DataEntropy
    ''' <summary>
    ''' Shannon entropy of a file read as UTF-8 text, in bits per character. A file that cannot be
    ''' read throws from the constructor.
    ''' </summary>
    Public Class DataEntropyUTF8
        Public ReadOnly Property Entropy As Double

        Public Sub New(ByVal filepath As String)
            Entropy = ShannonEntropy(System.IO.File.ReadAllText(filepath, System.Text.Encoding.UTF8))
        End Sub
    End Class
End Namespace
