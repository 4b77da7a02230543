' Stand-in for the vendor's DevExpress.XtraEditors3.dll, not the vendor's library: an image combo
' box over the Windows Forms ComboBox (drop-down list, drawn by its owner). Each entry shows its
' image from Properties.SmallImages and its description; EditValue is the chosen entry's Value.
' The DrawItem event hands the drawing to the form; when no handler draws, the edit draws itself.
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Controls
Imports DevExpress.XtraEditors.Repository

Namespace Global.DevExpress.XtraEditors

    Public Class ListBoxDrawItemEventArgs
        Inherits EventArgs

        Public ReadOnly Property Graphics As Graphics
        Public ReadOnly Property Bounds As Rectangle
        Public ReadOnly Property Item As Object
        Public ReadOnly Property Index As Integer
        Public ReadOnly Property State As DrawItemState
        Public ReadOnly Property Appearance As AppearanceObject
        Public Property Handled As Boolean

        Public Sub New(ByVal g As Graphics, ByVal rBounds As Rectangle, ByVal oItem As Object, ByVal iIndex As Integer, ByVal eState As DrawItemState, ByVal oAppearance As AppearanceObject)
            Graphics = g
            Bounds = rBounds
            Item = oItem
            Index = iIndex
            State = eState
            Appearance = oAppearance
        End Sub

    End Class

    ''' <summary>
    ''' Derives from the Windows Forms ComboBox, so it also carries that control's own Items,
    ''' SelectedIndex and events, unlike DevExpress, whose ImageComboBoxEdit derives from the
    ''' vendor's own ComboBoxEdit editor rather than the framework ComboBox.
    ''' </summary>
    Public Class ImageComboBoxEdit
        Inherits ComboBox

        Private ReadOnly oProperties As RepositoryItemImageComboBox
        Private oEditValue As Object = Nothing
        ''' <summary>True while the list is rebuilt from Properties.Items: that raises no SelectedIndexChanged.</summary>
        Private bSyncing As Boolean = False

        Public Shadows Event DrawItem(ByVal sender As Object, ByVal e As ListBoxDrawItemEventArgs)

        Public Sub New()
            oProperties = New RepositoryItemImageComboBox(Me)
            DropDownStyle = ComboBoxStyle.DropDownList
            DrawMode = DrawMode.OwnerDrawFixed
            ItemHeight = 18
        End Sub

        Public ReadOnly Property Properties As RepositoryItemImageComboBox
            Get
                Return oProperties
            End Get
        End Property

        ''' <summary>
        ''' The Value of the chosen entry. Setting it chooses the entry with that Value, or none.
        ''' </summary>
        Public Property EditValue As Object
            Get
                If SelectedIndex >= 0 Then Return DirectCast(Items(SelectedIndex), ImageComboBoxItem).Value
                Return oEditValue
            End Get
            Set(ByVal value As Object)
                oEditValue = value
                For i As Integer = 0 To Items.Count - 1
                    If Equals(DirectCast(Items(i), ImageComboBoxItem).Value, value) Then
                        SelectedIndex = i
                        Return
                    End If
                Next
                SelectedIndex = -1
            End Set
        End Property

        Friend Sub SyncItems(ByVal oItems As List(Of ImageComboBoxItem))
            Dim oSelected As Object = SelectedItem
            bSyncing = True
            Try
                Items.Clear()
                Items.AddRange(oItems.ToArray())
                If oSelected IsNot Nothing Then SelectedIndex = Items.IndexOf(oSelected)
            Finally
                bSyncing = False
            End Try
        End Sub

        Protected Overrides Sub OnSelectedIndexChanged(ByVal e As EventArgs)
            If Not bSyncing Then MyBase.OnSelectedIndexChanged(e)
        End Sub

        Protected Overrides Sub OnDrawItem(ByVal e As DrawItemEventArgs)
            If e.Index < 0 OrElse e.Index >= Items.Count Then
                e.DrawBackground()
                Return
            End If
            Dim oItem As ImageComboBoxItem = DirectCast(Items(e.Index), ImageComboBoxItem)
            Dim oAppearance As New AppearanceObject With {.BackColor = e.BackColor, .ForeColor = e.ForeColor, .Font = e.Font}
            Dim oArgs As New ListBoxDrawItemEventArgs(e.Graphics, e.Bounds, oItem, e.Index, e.State, oAppearance)
            RaiseEvent DrawItem(Me, oArgs)
            If oArgs.Handled Then Return

            e.DrawBackground()
            Dim oImages As ImageList = Properties.SmallImages
            If oImages IsNot Nothing AndAlso oItem.ImageIndex >= 0 AndAlso oItem.ImageIndex < oImages.Images.Count Then
                oImages.Draw(e.Graphics, e.Bounds.X + 2, e.Bounds.Y + (e.Bounds.Height - oImages.ImageSize.Height) \ 2, oItem.ImageIndex)
            End If
            Dim rText As New Rectangle(e.Bounds.X + 20, e.Bounds.Y, Math.Max(0, e.Bounds.Width - 20), e.Bounds.Height)
            TextRenderer.DrawText(e.Graphics, oItem.Description, e.Font, rText, e.ForeColor,
                                  TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis Or TextFormatFlags.NoPrefix)
        End Sub

    End Class

End Namespace
