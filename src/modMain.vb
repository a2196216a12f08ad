' Holds the program-wide state and helpers of a file-hashing tool. Public module fields carry a
' dropped file, the chosen object and algorithm, and the details of the last exception. Three
' record classes shape rows of string values, and a Link subclass builds a print document.
' CalcFile sends an algorithm name to one per-algorithm function. Each hash function opens the
' file read-only, streams it through a hash provider, and turns the bytes into lowercase hex
' through ByteArrayToString. An empty string stands both for a failed calculation and for an
' unknown name.
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO
Imports DevExpress.XtraPrinting
Module modMain
    ''' <summary>
    ''' All three members are strings, so the size is kept as text, not as a number.
    ''' </summary>
    Public Structure MySelectedObject
        Dim size As String
        Dim fullname As String
        Dim name As String
    End Structure
    ''' <summary>
    ''' Goes with strDroppedFile; both start unset, with False and an empty path.
    ''' </summary>
    Public bIsDropped As Boolean = False
    Public strDroppedFile As String = ""
    ''' <summary>
    ''' A structure value, so its three strings are Nothing until assigned.
    ''' </summary>
    Public strSelectedObject As MySelectedObject
    ''' <summary>
    ''' To get a value back from CalcFile, this must hold one of its exact spellings, such as
    ''' "SHA-256" or "SHANNON'S ENTROPY"; any other text yields "".
    ''' </summary>
    Public strSelectedAlgorithm As String = ""
    ''' <summary>
    ''' Together with the next two fields, this holds the source, message and stack of an exception,
    ''' each starting empty.
    ''' </summary>
    Public strGlobalExceptionSource As String = ""
    Public strGlobalExceptionMessage As String = ""
    Public strGlobalExceptionStack As String = ""
    ''' <summary>
    ''' The same row as Record plus a Status image. Every other value is a string, so dates and
    ''' sizes show and sort as text.
    ''' </summary>
    Public Class RecordVerify
        Private _status As Image
        Private _name As String
        Private _size As String
        Private _created As String
        Private _accessed As String
        Private _modified As String
        Private _attributes As String
        Private _algorithm As String
        Private _hashvalue As String

        ''' <summary>
        ''' The algorithm comes before hashvalue in the parameter list; callers must keep that order
        ''' even though the assignments below swap it.
        ''' </summary>
        Public Sub New(status As Image, name As String, size As String, created As String, accessed As String, modified As String, attributes As String, algorithm As String, hashvalue As String)
            Me._status = status
            Me._name = name
            Me._size = size
            Me._created = created
            Me._accessed = accessed
            Me._modified = modified
            Me._attributes = attributes
            Me._hashvalue = hashvalue
            Me._algorithm = algorithm
        End Sub
        ''' <summary>
        ''' It has no setter, so changing the image means building a new RecordVerify.
        ''' </summary>
        Public ReadOnly Property Status() As Image
            Get
                Return Me._status
            End Get

        End Property
        Public Property Name As String
            Get
                Return Me._name
            End Get
            Set(value As String)
                Me._name = value
            End Set
        End Property

        Public Property Size As String
            Get
                Return Me._size
            End Get
            Set(value As String)
                Me._size = value
            End Set
        End Property

        Public Property Created As String
            Get
                Return Me._created
            End Get
            Set(value As String)
                Me._created = value
            End Set
        End Property


        Public Property LastAccessed As String
            Get
                Return Me._accessed
            End Get
            Set(value As String)
                Me._accessed = value
            End Set
        End Property


        Public Property Modified As String
            Get
                Return Me._modified
            End Get
            Set(value As String)
                Me._modified = value
            End Set
        End Property


        Public Property Attributes As String
            Get
                Return Me._attributes
            End Get
            Set(value As String)
                Me._attributes = value
            End Set
        End Property

        Public Property Algorithm As String
            Get
                Return Me._algorithm
            End Get
            Set(value As String)
                Me._algorithm = value
            End Set
        End Property

        Public Property HashValue As String
            Get
                Return Me._hashvalue
            End Get
            Set(value As String)
                Me._hashvalue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' A result row without an image. Its constructor takes the same string values, in the same
    ''' order, as RecordVerify's after its status argument.
    ''' </summary>
    Public Class Record
        Private _name As String
        Private _size As String
        Private _created As String
        Private _accessed As String
        Private _modified As String
        Private _attributes As String
        Private _algorithm As String
        Private _hashvalue As String

        Public Sub New(name As String, size As String, created As String, accessed As String, modified As String, attributes As String, algorithm As String, hashvalue As String)
            Me._name = name
            Me._size = size
            Me._created = created
            Me._accessed = accessed
            Me._modified = modified
            Me._attributes = attributes
            Me._hashvalue = hashvalue
            Me._algorithm = algorithm
        End Sub

        Public Property Name As String
            Get
                Return Me._name
            End Get
            Set(value As String)
                Me._name = value
            End Set
        End Property

        Public Property Size As String
            Get
                Return Me._size
            End Get
            Set(value As String)
                Me._size = value
            End Set
        End Property

        Public Property Created As String
            Get
                Return Me._created
            End Get
            Set(value As String)
                Me._created = value
            End Set
        End Property


        Public Property LastAccessed As String
            Get
                Return Me._accessed
            End Get
            Set(value As String)
                Me._accessed = value
            End Set
        End Property


        Public Property Modified As String
            Get
                Return Me._modified
            End Get
            Set(value As String)
                Me._modified = value
            End Set
        End Property


        Public Property Attributes As String
            Get
                Return Me._attributes
            End Get
            Set(value As String)
                Me._attributes = value
            End Set
        End Property

        Public Property Algorithm As String
            Get
                Return Me._algorithm
            End Get
            Set(value As String)
                Me._algorithm = value
            End Set
        End Property

        Public Property HashValue As String
            Get
                Return Me._hashvalue
            End Get
            Set(value As String)
                Me._hashvalue = value
            End Set
        End Property
    End Class


    ''' <summary>
    ''' Holds only an algorithm name and its value; the constructor takes them in that order.
    ''' </summary>
    Public Class Record_Single
        Private _algorithm As String
        Private _hashvalue As String

        Public Sub New(algorithm As String, hashvalue As String)
            Me._hashvalue = hashvalue
            Me._algorithm = algorithm
        End Sub

        Public Property Algorithm As String
            Get
                Return Me._algorithm
            End Get
            Set(value As String)
                Me._algorithm = value
            End Set
        End Property

        Public Property HashValue As String
            Get
                Return Me._hashvalue
            End Get
            Set(value As String)
                Me._hashvalue = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' The constructor builds the document straight away from the given PrintingSystem, so creating
    ''' the object is enough to fill it.
    ''' </summary>
    Public Class PrintPreview
        Inherits Link
        Public Sub New(ps As PrintingSystem)
            MyBase.New()
            CreateDocument(ps)
        End Sub
    End Class

    ''' <summary>
    ''' The value of a file by the algorithm's name as the ribbon, the .HER file and the dialogs
    ''' give it, through the *CalcFile function for that algorithm.
    ''' </summary>
    Public Function CalcFile(ByVal strAlgorithm As String, ByVal filepath As String) As String
        ' Each case calls exactly one calculator, and every calculator catches its own exceptions.
        Select Case strAlgorithm
            Case "MD5"
                Return MD5CalcFile(filepath)
            Case "SHA-1"
                Return SHACalcFile(filepath)
            Case "SHA-256"
                Return SHA256CalcFile(filepath)
            Case "SHA-384"
                Return SHA384CalcFile(filepath)
            Case "SHA-512"
                Return SHA512CalcFile(filepath)
            Case "RIPEMD-160"
                Return RIPEMD160CalcFile(filepath)
            Case "SHANNON'S ENTROPY"
                Return SHANNON_ENTROPYCalcFile(filepath)
            ' Returns the same "" that a failed calculation returns.
            Case Else
                Return ""
        End Select
    End Function

    ''' <summary>
    ''' Builds a DataEntropyUTF8 from the path and assigns its Entropy into a String. Any exception
    ''' while building or reading it leaves the result as "".
    ''' </summary>
    Public Function SHANNON_ENTROPYCalcFile(ByVal filepath As String) As String
        Dim strCalculatedEntropy As String = ""
        Try
            Dim entropyCalc As New DataEntropy.DataEntropyUTF8(filepath)

            strCalculatedEntropy = entropyCalc.Entropy
        Catch ex As Exception

        End Try
        Return strCalculatedEntropy
    End Function

    ''' <summary>
    ''' Counts each character, then sums -p*log2(p) over the distinct ones, giving bits per
    ''' character. For "aab", p(a)=2/3 and p(b)=1/3, so the sum is 0.390+0.528 ≈ 0.918. An empty
    ''' string leaves the map empty, so the loop never divides by zero and the result is 0.
    ''' </summary>
    Function ShannonEntropy(ByVal s As String) As Double
        ' Named after Claude Elwood Shannon who formulated Information Theory.
        ' the lower the entropy the lower the randomness of the data

        Dim map As New Dictionary(Of Char, Integer)()
        For Each c As Char In s
            If Not map.ContainsKey(c) Then
                map.Add(c, 1)
            Else
                map(c) += 1
            End If
        Next
        Dim result As Double = 0.0
        Dim len As Integer = s.Length
        For Each item As KeyValuePair(Of Char, Integer) In map
            ' In Visual Basic, / on two Integers gives a Double, so the fraction is not truncated
            ' to 0.
            Dim frequency As Double = item.Value / len
            ' Dividing by Math.Log(2) turns the natural log into log base 2. Four characters that
            ' occur equally often give 4 × 0.25 × 2 = 2 bits.
            result -= frequency * (Math.Log(frequency) / Math.Log(2))
        Next
        Return result
    End Function
    ''' <summary>
    ''' Same pattern as the other hash functions; RIPEMD-160 gives 20 bytes, which is 40 hex
    ''' characters.
    ''' </summary>
    Public Function RIPEMD160CalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            ' FileMode.Open throws if the file is missing, and this constructor shares the file
            ' only for reading. Both errors fall to the empty Catch, which returns "".
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using rmd160 As New System.Security.Cryptography.RIPEMD160Managed
                    ' ComputeHash reads the stream to its end. The provider is disposed before the
                    ' stream is closed.
                    strCalculated = ByteArrayToString(rmd160.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' MD5 gives 16 bytes, which is 32 hex characters. A file that cannot be opened or read returns
    ''' "".
    ''' </summary>
    Public Function MD5CalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using md5 As New System.Security.Cryptography.MD5CryptoServiceProvider
                    strCalculated = ByteArrayToString(md5.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' SHA-1 gives 20 bytes, which is 40 hex characters; an error returns "".
    ''' </summary>
    Public Function SHACalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using sha1 As New System.Security.Cryptography.SHA1CryptoServiceProvider
                    strCalculated = ByteArrayToString(sha1.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' SHA-256 gives 32 bytes, which is 64 hex characters; an error returns "".
    ''' </summary>
    Public Function SHA256CalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using sha256 As New System.Security.Cryptography.SHA256CryptoServiceProvider
                    strCalculated = ByteArrayToString(sha256.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' SHA-384 gives 48 bytes, which is 96 hex characters; an error returns "".
    ''' </summary>
    Public Function SHA384CalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using sha384 As New System.Security.Cryptography.SHA384CryptoServiceProvider
                    strCalculated = ByteArrayToString(sha384.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' SHA-512 gives 64 bytes, which is 128 hex characters; an error returns "".
    ''' </summary>
    Public Function SHA512CalcFile(ByVal filepath As String) As String
        Dim strCalculated As String = ""
        Try
            Using stream As New FileStream(filepath, FileMode.Open, FileAccess.Read)
                Using sha512 As New System.Security.Cryptography.SHA512CryptoServiceProvider
                    strCalculated = ByteArrayToString(sha512.ComputeHash(stream))
                End Using
            End Using
        Catch ex As Exception

        End Try
        Return strCalculated
    End Function
    ''' <summary>
    ''' Writes each byte as two uppercase hex digits with "X2", then lowers the whole string. For
    ''' example, bytes 0x0A and 0xFF become "0aff".
    ''' </summary>
    Private Function ByteArrayToString(ByVal arrInput() As Byte) As String
        ' The capacity is two characters per byte, which is exactly the final length, so the
        ' builder never grows.
        Dim sb As New System.Text.StringBuilder(arrInput.Length * 2)
        For i As Integer = 0 To arrInput.Length - 1
            sb.Append(arrInput(i).ToString("X2"))
        Next
        ' Lowering at the end means hex text is always compared and shown in lowercase, whatever
        ' "X2" produced.
        Return sb.ToString().ToLower
    End Function
End Module
