' Stand-in for the vendor's DevExpress.XtraTreeList3.dll, not the vendor's library: the hit test,
' event arguments, option groups and appearances of the TreeList. OptionsView, OptionsSelection
' and Appearance are read when the tree paints and selects; OptionsBehavior (but for
' AllowExpandOnDblClick), OptionsMenu and Appearance.Preview are plain property bags.
Imports DevExpress.Utils
Imports DevExpress.XtraTreeList.Columns
Imports DevExpress.XtraTreeList.Nodes

Namespace Global.DevExpress.XtraTreeList

    Public Enum HitInfoType
        None
        Button
        SelectImage
        Cell
    End Enum

    Public Enum LineStyle
        None
    End Enum

    Public Class TreeListHitInfo

        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property HitInfoType As HitInfoType

        Friend Sub New(ByVal oNode As TreeListNode, ByVal oColumn As TreeListColumn, ByVal eType As HitInfoType)
            Node = oNode
            Column = oColumn
            HitInfoType = eType
        End Sub

    End Class

    Public Class FocusedNodeChangedEventArgs
        Inherits EventArgs

        Public ReadOnly Property OldNode As TreeListNode
        Public ReadOnly Property Node As TreeListNode

        Friend Sub New(ByVal oOldNode As TreeListNode, ByVal oNode As TreeListNode)
            OldNode = oOldNode
            Node = oNode
        End Sub

    End Class

    ''' <summary>
    ''' Raised for each cell before it is drawn; the handler may change the Appearance it is drawn with.
    ''' </summary>
    Public Class CustomDrawNodeCellEventArgs
        Inherits EventArgs

        Public ReadOnly Property Node As TreeListNode
        Public ReadOnly Property Column As TreeListColumn
        Public ReadOnly Property Appearance As AppearanceObject

        Friend Sub New(ByVal oNode As TreeListNode, ByVal oColumn As TreeListColumn, ByVal oAppearance As AppearanceObject)
            Node = oNode
            Column = oColumn
            Appearance = oAppearance
        End Sub

    End Class

    ''' <summary>
    ''' BeginUpdate/EndUpdate hold the tree's painting while several options are set.
    ''' </summary>
    Public MustInherit Class TreeListOptions

        Friend oTree As TreeList

        Public Sub BeginUpdate()
            oTree.BeginUpdate()
        End Sub

        Public Sub EndUpdate()
            oTree.EndUpdate()
        End Sub

    End Class

    Public Class TreeListOptionsBehavior
        Inherits TreeListOptions

        Public Property AllowExpandOnDblClick As Boolean = True
        Public Property AutoChangeParent As Boolean
        Public Property AutoFocusNewNode As Boolean
        Public Property AutoMoveRowFocus As Boolean
        Public Property AutoNodeHeight As Boolean
        Public Property AutoSelectAllInEditor As Boolean
        Public Property CanCloneNodesOnDrop As Boolean
        Public Property CloseEditorOnLostFocus As Boolean
        Public Property DragNodes As Boolean
        Public Property Editable As Boolean
        Public Property EnterMovesNextColumn As Boolean
        Public Property ExpandNodeOnDrag As Boolean
        Public Property KeepSelectedOnClick As Boolean
        Public Property MoveOnEdit As Boolean
        Public Property PopulateServiceColumns As Boolean
        Public Property ResizeNodes As Boolean
        Public Property ShowEditorOnMouseUp As Boolean
        Public Property ShowToolTips As Boolean
        Public Property SmartMouseHover As Boolean
        Public Property UseTabKey As Boolean

    End Class

    Public Class TreeListOptionsView
        Inherits TreeListOptions

        Public Property AutoCalcPreviewLineCount As Boolean
        ''' <summary>Columns are stretched to fill the width, and no horizontal scroll bar is shown.</summary>
        Public Property AutoWidth As Boolean = True
        Public Property EnableAppearanceEvenRow As Boolean
        Public Property EnableAppearanceOddRow As Boolean
        Public Property ShowButtons As Boolean = True
        Public Property ShowColumns As Boolean = True
        Public Property ShowFocusedFrame As Boolean = True
        Public Property ShowHorzLines As Boolean = True
        Public Property ShowIndentAsRowStyle As Boolean
        Public Property ShowIndicator As Boolean = True
        Public Property ShowPreview As Boolean
        ''' <summary>Root nodes get an indent and an expand button like the nodes under them.</summary>
        Public Property ShowRoot As Boolean = True
        Public Property ShowRowFooterSummary As Boolean
        Public Property ShowSummaryFooter As Boolean
        Public Property ShowVertLines As Boolean = True

    End Class

    Public Class TreeListOptionsSelection
        Inherits TreeListOptions

        Public Property EnableAppearanceFocusedCell As Boolean = True
        ''' <summary>Selected rows are drawn in the highlight colours.</summary>
        Public Property EnableAppearanceFocusedRow As Boolean = True
        ''' <summary>Ctrl+click adds or removes a row, Shift+click selects a range.</summary>
        Public Property MultiSelect As Boolean

    End Class

    Public Class TreeListOptionsMenu

        Public Property EnableColumnMenu As Boolean = True
        Public Property EnableFooterMenu As Boolean = True

    End Class

    Public Class TreeListAppearanceCollection

        Public ReadOnly Property EvenRow As New AppearanceObject
        Public ReadOnly Property OddRow As New AppearanceObject
        Public ReadOnly Property Preview As New AppearanceObject
        Public ReadOnly Property HeaderPanel As New AppearanceObject

    End Class

End Namespace
