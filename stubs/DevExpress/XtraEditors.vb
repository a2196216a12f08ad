' Stand-in for the commercial UI library's editors: the split container and the drop area.
Namespace DevExpress.XtraEditors
    Public Class SplitContainerControl
        Inherits SplitContainer
        Implements ISupportInitialize
        Public ReadOnly Property LookAndFeel As New LookAndFeel.UserLookAndFeel
        Public Property SplitterPosition As Integer
            Get
                Return SplitterDistance
            End Get
            Set(value As Integer)
                SplitterDistance = value
            End Set
        End Property
        Private Sub BeginInitialize() Implements ISupportInitialize.BeginInit
        End Sub
        Private Sub EndInitialize() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    ''' <summary>The drop area: a picture box whose EditValue is its image.</summary>
    Public Class PictureEdit
        Inherits PictureBox
        Public Sub New()
            BorderStyle = BorderStyle.FixedSingle
            SizeMode = PictureBoxSizeMode.Zoom
        End Sub
        Public Property MenuManager As Object
        Public ReadOnly Property Properties As New Repository.RepositoryItemPictureEdit
        Public Property EditValue As Object
            Get
                Return Image
            End Get
            Set(value As Object)
                ' A byte array or any other non-Image value becomes Nothing in this stub; the
                ' library's PictureEdit also takes image bytes as its EditValue.
                Image = TryCast(value, Image)
            End Set
        End Property
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Controls
    Public Enum CameraMenuItemVisibility
        Auto
        Always
        Never
    End Enum

    Public Enum ButtonPredefines
        Glyph
    End Enum

    Public Class EditorButton
        Public Sub New(kind As ButtonPredefines)
        End Sub
    End Class
End Namespace

Namespace DevExpress.XtraEditors.Repository
    Public Class RepositoryItem
        Inherits Component
        Implements ISupportInitialize
        Public Property Name As String
        Public Property AutoHeight As Boolean
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class RepositoryItemCalcEdit
        Inherits RepositoryItem
        Public ReadOnly Property Buttons As New List(Of Controls.EditorButton)
    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
        Public Property ShowCameraMenuItem As Controls.CameraMenuItemVisibility
    End Class
End Namespace
