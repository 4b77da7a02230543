' Stand-in for the vendor's DevExpress.XtraEditors3.dll, not the vendor's library: the repository
' items (editor settings) that the designers create. A tree list column whose ColumnEdit is a
' RepositoryItemPictureEdit shows its cell values as pictures.
Imports DevExpress.XtraEditors.Controls

Namespace Global.DevExpress.XtraEditors.Repository

    Public Class RepositoryItem
        Implements System.ComponentModel.ISupportInitialize

        Public Property Name As String = ""

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

    End Class

    Public Class RepositoryItemPictureEdit
        Inherits RepositoryItem
    End Class

    ''' <summary>
    ''' The Properties of an ImageComboBoxEdit: its items, the images they show and its buttons (the
    ''' drop-down button is always there; the list keeps what the designer adds).
    ''' </summary>
    Public Class RepositoryItemImageComboBox
        Inherits RepositoryItem

        Private ReadOnly oItems As ImageComboBoxItemCollection

        Friend Sub New(ByVal owner As ImageComboBoxEdit)
            oItems = New ImageComboBoxItemCollection(owner)
        End Sub

        Public ReadOnly Property Items As ImageComboBoxItemCollection
            Get
                Return oItems
            End Get
        End Property

        Public Property SmallImages As ImageList

        Public ReadOnly Property Buttons As New List(Of EditorButton)

    End Class

End Namespace
