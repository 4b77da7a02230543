' Stand-in for the vendor's DevExpress.XtraEditors3.dll, not the vendor's library: the items of an
' ImageComboBoxEdit and the editor buttons that the designers add to it.
Namespace Global.DevExpress.XtraEditors.Controls

    Public Class ImageComboBoxItem

        Public Property Description As String
        Public Property Value As Object
        Public Property ImageIndex As Integer

        Public Sub New(ByVal sDescription As String, ByVal oValue As Object, Optional ByVal iImageIndex As Integer = -1)
            Description = sDescription
            Value = oValue
            ImageIndex = iImageIndex
        End Sub

        Public Overrides Function ToString() As String
            Return Description
        End Function

    End Class

    ''' <summary>
    ''' The edit's list mirrors this collection; between BeginUpdate and EndUpdate it is brought up
    ''' to date once, at the end.
    ''' </summary>
    Public Class ImageComboBoxItemCollection
        Implements IEnumerable

        Private ReadOnly oItems As New List(Of ImageComboBoxItem)
        Private ReadOnly oOwner As ImageComboBoxEdit
        Private iUpdateLevel As Integer = 0

        Friend Sub New(ByVal owner As ImageComboBoxEdit)
            oOwner = owner
        End Sub

        ''' <summary>
        ''' Only Add and Clear change the list in this stub, while the DevExpress collection also
        ''' offers AddRange and Remove.
        ''' </summary>
        Public Function Add(ByVal oItem As ImageComboBoxItem) As Integer
            oItems.Add(oItem)
            Changed()
            Return oItems.Count - 1
        End Function

        Public Sub Clear()
            oItems.Clear()
            Changed()
        End Sub

        Public Sub BeginUpdate()
            iUpdateLevel += 1
        End Sub

        Public Sub EndUpdate()
            iUpdateLevel -= 1
            Changed()
        End Sub

        Public ReadOnly Property Count As Integer
            Get
                Return oItems.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(ByVal iIndex As Integer) As ImageComboBoxItem
            Get
                Return oItems(iIndex)
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return oItems.GetEnumerator()
        End Function

        Private Sub Changed()
            If iUpdateLevel = 0 AndAlso oOwner IsNot Nothing Then oOwner.SyncItems(oItems)
        End Sub

    End Class

    ''' <summary>
    ''' Only Combo is defined here, while DevExpress defines many more button kinds, such as
    ''' Ellipsis and Close.
    ''' </summary>
    Public Enum ButtonPredefines
        Combo
    End Enum

    Public Class EditorButton

        Public Property Kind As ButtonPredefines

        Public Sub New(ByVal eKind As ButtonPredefines)
            Kind = eKind
        End Sub

    End Class

End Namespace
