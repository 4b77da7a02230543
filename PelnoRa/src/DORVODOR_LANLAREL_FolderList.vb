' Holds a flat list of folder rows, the row type itself, and a tree collection of folder objects.
' Both collections wrap the InnerList of ReadOnlyCollectionBase and take entries only through Add.
' They read entries by one-based position or by case-insensitive ID, and return a new empty object
' when an ID is absent. Each row keeps its three dates as Date values but exposes them as
' short-date strings. A date that is unset, or was set from unparsable text, reads back as "".
Option Strict On
Option Explicit On

Imports System
Imports System.Collections

'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_FolderList_Row objects
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderList

    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_FolderList_Row)

        InnerList.Add(oRow)

    End Sub

    ''' <summary>
    ''' Contains is the Default property in this class, so list("id") yields True or False rather
    ''' than a row; use Item to fetch the row itself. The scan stops at the first ID matching
    ''' ignoring case, and a Nothing ID on either side throws NullReferenceException.
    ''' </summary>
    Default Public ReadOnly Property Contains(ByVal sFolderID As String) As Boolean
        Get
            Dim oRow As DORVODOR_LANLAREL_FolderList_Row
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sFolderID.ToUpper Then Return True
            Next

            Return False
        End Get
    End Property

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_FolderList_Row)

        InnerList.Remove(oRow)

    End Sub
    ''' <summary>
    ''' Counts from 0 as RemoveAt does, while Row counts from 1; an index outside 0 to Count-1
    ''' throws.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    ''' <summary>
    ''' Not the Default property here; Row(1) is the first entry and Row(0) throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_FolderList_Row
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_FolderList_Row)
        End Get
    End Property

    ''' <summary>
    ''' The first entry whose ID matches ignoring case wins. On a miss, a new row is returned
    ''' instead of Nothing, with all strings "" and all dates reading as "", and it is not added to
    ''' the list.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sFolderID As String) As DORVODOR_LANLAREL_FolderList_Row
        Get
            Dim oRow As DORVODOR_LANLAREL_FolderList_Row
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sFolderID.ToUpper Then
                    Return oRow
                End If
            Next

            Return New DORVODOR_LANLAREL_FolderList_Row
        End Get
    End Property

    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

End Class

<Serializable()> Public Class DORVODOR_LANLAREL_FolderList_Row
    ''' <summary>
    ''' The strings start as "", so none reads back as Nothing unless a caller assigns Nothing.
    ''' </summary>
    Dim sID As String = ""
    Dim sStatus As String = ""
    Dim sDisplay_Name As String = ""
    ''' <summary>
    ''' New Date is the default Date value, the same value Nothing gives a Date, so the getters
    ''' below treat it as unset.
    ''' </summary>
    Dim dCreate_Date As Date = New Date
    Dim dRelease_Date As Date = New Date
    Dim dExpire_Date As Date = New Date
    Dim sVersion_Control_Type As String = ""
    Dim sContent_Change_Style As String = ""
    Dim sPrevious_Version As String = ""
    Dim sNext_Version As String = ""
    Dim sVersion As String = ""
    Dim sRevision As String = ""
    Dim sProduct_ID As String = ""
    Dim sDisplay_Order As String = ""
    Dim sItem_ID As String = ""

    Public Property ID As String
        Get
            Return sID
        End Get
        Set(ByVal Value As String)
            sID = Value
        End Set
    End Property

    Public Property Status As String
        Get
            Return sStatus
        End Get
        Set(ByVal Value As String)
            sStatus = Value
        End Set
    End Property

    Public Property Display_Name As String
        Get
            Return sDisplay_Name
        End Get
        Set(ByVal Value As String)
            sDisplay_Name = Value
        End Set
    End Property

    Public Property Create_Date As String
        Get
            ' Comparing a Date with Nothing compares it with the default Date, so an unset or
            ' cleared date reads as "" instead of DateTime.MinValue as text.
            If dCreate_Date = Nothing Then Return ""

            ' The "d" format uses the current culture's short date pattern, so any time of day is
            ' dropped and the text varies with regional settings.
            Return dCreate_Date.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' IsDate and CDate both parse with the current culture. Any text they reject, "" or
            ' Nothing included, clears the stored date rather than keeping the old one, so the
            ' getter then returns "".
            If IsDate(Value) Then
                dCreate_Date = CDate(Value)
            Else
                dCreate_Date = Nothing
            End If
        End Set
    End Property

    Public Property Release_Date As String
        Get
            If dRelease_Date = Nothing Then Return ""

            Return dRelease_Date.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' Uses the same parse-or-clear rule as Create_Date.
            If IsDate(Value) Then
                dRelease_Date = CDate(Value)
            Else
                dRelease_Date = Nothing
            End If
        End Set
    End Property

    Public Property Expire_Date As String
        Get
            If dExpire_Date = Nothing Then Return ""

            Return dExpire_Date.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' Uses the same parse-or-clear rule as Create_Date.
            If IsDate(Value) Then
                dExpire_Date = CDate(Value)
            Else
                dExpire_Date = Nothing
            End If
        End Set
    End Property

    Public Property Version_Control_Type As String
        Get
            Return sVersion_Control_Type
        End Get
        Set(ByVal Value As String)
            sVersion_Control_Type = Value
        End Set
    End Property

    Public Property Content_Change_Style As String
        Get
            Return sContent_Change_Style
        End Get
        Set(ByVal Value As String)
            sContent_Change_Style = Value
        End Set
    End Property

    Public Property Previous_Version As String
        Get
            Return sPrevious_Version
        End Get
        Set(ByVal Value As String)
            sPrevious_Version = Value
        End Set
    End Property

    Public Property Next_Version As String
        Get
            Return sNext_Version
        End Get
        Set(ByVal Value As String)
            sNext_Version = Value
        End Set
    End Property

    Public Property Version As String
        Get
            Return sVersion
        End Get
        Set(ByVal Value As String)
            sVersion = Value
        End Set
    End Property

    Public Property Revision As String
        Get
            Return sRevision
        End Get
        Set(ByVal Value As String)
            sRevision = Value
        End Set
    End Property

    Public Property Product_ID As String
        Get
            Return sProduct_ID
        End Get
        Set(ByVal Value As String)
            sProduct_ID = Value
        End Set
    End Property

    ''' <summary>
    ''' This is stored as text, so comparing two values as strings orders "10" before "9".
    ''' </summary>
    Public Property Display_Order As String
        Get
            Return sDisplay_Order
        End Get
        Set(ByVal Value As String)
            sDisplay_Order = Value
        End Set
    End Property

    Public Property Item_ID As String
        Get
            Return sItem_ID
        End Get
        Set(ByVal Value As String)
            sItem_ID = Value
        End Set
    End Property

End Class

'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_Folder objects
'''   Maintains the LANLAREL folder structure
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderTree

    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' Accepts any DORVODOR_LANLAREL_Folder, duplicates included; Add is the only way in, which the
    ''' typed For Each in Item relies on.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_Folder)

        InnerList.Add(oRow)

    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_Folder)

        InnerList.Remove(oRow)

    End Sub
    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    ''' <summary>
    ''' This is the Default property: tree(1) is the first folder, and tree(0) or an index above
    ''' Count throws.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_Folder
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_Folder)
        End Get
    End Property

    ''' <summary>
    ''' Returns the first folder whose ID matches ignoring case; a miss returns a new Folder that is
    ''' not added to the tree, and a Nothing ID throws.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sFolderID As String) As DORVODOR_LANLAREL_Folder
        Get
            Dim oRow As DORVODOR_LANLAREL_Folder
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sFolderID.ToUpper Then
                    Return oRow
                End If
            Next

            Return New DORVODOR_LANLAREL_Folder
        End Get
    End Property

    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

End Class
