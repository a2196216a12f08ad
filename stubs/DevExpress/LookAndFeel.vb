' Stand-in for the commercial UI library's skins, image collections, art cache and splash screens.
Namespace DevExpress.LookAndFeel
    ''' <summary>A skin is a colour scheme: the form's back colour and the application button's and status bar's colours.</summary>
    Public Class UserLookAndFeel
        ''' <summary>
        ''' Only these two skins exist in this stub, whereas the library ships many.
        ''' </summary>
        Friend Shared ReadOnly Skins As New Dictionary(Of String, Color()) From {
            {"Office 2016 Colorful", {SystemColors.Control, Color.FromArgb(43, 87, 154), Color.White}},
            {"Office 2013", {Color.White, Color.White, Color.Black}}}
        Public Shared ReadOnly Property [Default] As New UserLookAndFeel
        Private _skinName As String = "Office 2016 Colorful"
        Public Property UseDefaultLookAndFeel As Boolean = True
        Public Property SkinName As String
            Get
                Return _skinName
            End Get
            Set(value As String)
                _skinName = value
                If Me Is [Default] AndAlso Skins.ContainsKey(value) Then
                    For Each form As Form In Application.OpenForms
                        Paint(form, Skins(value))
                    Next
                End If
            End Set
        End Property
        Private Shared Sub Paint(control As Control, colours As Color())
            If TypeOf control Is Form Then control.BackColor = colours(0)
            Dim accent As Control = If(TryCast(control, XtraBars.Ribbon.RibbonControl)?.AppButton, TryCast(control, XtraBars.Ribbon.RibbonStatusBar))
            If accent IsNot Nothing Then
                accent.BackColor = colours(1)
                accent.ForeColor = colours(2)
            End If
            For Each child As Control In control.Controls
                Paint(child, colours)
            Next
            control.Invalidate(True)
        End Sub
    End Class
End Namespace

Namespace DevExpress.Utils
    Public Class ImageCollectionStreamer
    End Class

    Public Class ImageCollectionImages
        Private ReadOnly list As ImageList
        Friend Sub New(list As ImageList)
            Me.list = list
        End Sub
        ''' <summary>An index past the images gets a blank placeholder.</summary>
        Public Sub SetKeyName(index As Integer, name As String)
            While list.Images.Count <= index
                list.Images.Add(New Bitmap(16, 16))
            End While
            list.Images.SetKeyName(index, name)
        End Sub
    End Class

    Public Class ImageCollection
        Inherits Component
        Implements ISupportInitialize
        Friend ReadOnly List As New ImageList
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub
        ''' <summary>
        ''' ImageStream is only stored here, so no images are loaded from it; in the library it
        ''' holds the collection's serialized images.
        ''' </summary>
        Public Property ImageStream As ImageCollectionStreamer
        Public ReadOnly Property Images As ImageCollectionImages
            Get
                Return New ImageCollectionImages(List)
            End Get
        End Property
        Public Sub InsertGalleryImage(name As String, path As String, image As Image, index As Integer)
            Images.SetKeyName(index, name)
            List.Images(index) = image
        End Sub
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace

Namespace DevExpress.Images
    ''' <summary>The library's own art is not to be had: every image is a blank placeholder.</summary>
    Public Class ImageResourceCache
        Public Shared ReadOnly Property [Default] As New ImageResourceCache
        Public Function GetImage(path As String) As Image
            Return New Bitmap(16, 16)
        End Function
    End Class
End Namespace

Namespace DevExpress.XtraSplashScreen
    Public Class SplashScreenManager
        Private Shared form As Form
        ''' <summary>
        ''' This stub shows the form on the calling thread with Show; the library runs splash forms
        ''' on a thread of their own.
        ''' </summary>
        Public Shared Sub ShowForm(formType As Type)
            CloseForm()
            form = CType(Activator.CreateInstance(formType), Form)
            form.Show()
        End Sub
        Public Shared Sub CloseForm()
            If form IsNot Nothing Then form.Close()
            form = Nothing
        End Sub
    End Class
End Namespace
