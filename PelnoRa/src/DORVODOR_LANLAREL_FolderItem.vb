' Defines item data objects in three levels, where each class adds fields to the one before, plus
' a matching typed collection for each level. FolderItem adds state flags, two sequence numbers
' and two parent objects to the shared base fields. FolderItem2 adds default format and thumbnail
' IDs with a name and number, and FolderItem3 adds a version string and three has-flags. Each
' collection stores entries in the InnerList of ReadOnlyCollectionBase and accepts them only
' through Add. It reads entries by one-based position or by case-insensitive ID, and returns a new
' empty item rather than Nothing when an ID is absent.
Option Strict On
Option Explicit On

Imports System
Imports System.Collections

'''<summary>
'''   Inherits from DORVODOR_LANLAREL_Item_Base
'''   Has base level attributes.
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItem

    Inherits DORVODOR_LANLAREL_Item_Base

    ''' <summary>
    ''' A new item starts with an empty description and all four flags False; nothing in these
    ''' classes sets the flags, so they hold whatever callers last assigned.
    ''' </summary>
    Dim sDescription As String = ""
    Dim bIsDeleted As Boolean = False
    Dim bIsDirty As Boolean = False
    Dim bIsSaved As Boolean = False
    Dim bIsValid As Boolean = False
    ''' <summary>
    ''' Both sequence values start at -1 and keep it until assigned, so -1 is what an untouched item
    ''' reports; the setters accept any Int32, negatives included.
    ''' </summary>
    Dim iSequence As Int32 = -1
    Dim iSequence_New As Int32 = -1

    ''' <summary>
    ''' Each item builds its own ParentInfo and ParentFolders when constructed, so they are not
    ''' Nothing on a new item; as public fields, though, callers can replace them or set them to
    ''' Nothing, and they are serialized along with the item.
    ''' </summary>
    Public ParentInfo As New DORVODOR_ParentInfo
    Public ParentFolders As New DORVODOR_FolderStructure

    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property
    Public Property IsDeleted() As Boolean
        Get
            Return bIsDeleted
        End Get
        Set(ByVal Value As Boolean)
            bIsDeleted = Value
        End Set
    End Property
    Public Property IsDirty() As Boolean
        Get
            Return bIsDirty
        End Get
        Set(ByVal Value As Boolean)
            bIsDirty = Value
        End Set
    End Property
    Public Property IsSaved() As Boolean
        Get
            Return bIsSaved
        End Get
        Set(ByVal Value As Boolean)
            bIsSaved = Value
        End Set
    End Property
    Public Property IsValid() As Boolean
        Get
            Return bIsValid
        End Get
        Set(ByVal Value As Boolean)
            bIsValid = Value
        End Set
    End Property
    Public Property Sequence() As Int32
        Get
            Return iSequence
        End Get
        Set(ByVal Value As Int32)
            iSequence = Value
        End Set
    End Property
    Public Property Sequence_New() As Int32
        Get
            Return iSequence_New
        End Get
        Set(ByVal Value As Int32)
            iSequence_New = Value
        End Set
    End Property

End Class


'''<summary>
'''   Inherits from DORVODOR_LANLAREL_FolderItem
'''   Enhanced attributes.
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItem2

    Inherits DORVODOR_LANLAREL_FolderItem

    ''' <summary>
    ''' All these strings start as "", so an unset value reads back as "" rather than Nothing; the
    ''' setters store whatever they receive, Nothing included.
    ''' </summary>
    Dim sDefaultDesignFormatID As String = ""
    Dim sDefaultElectronicFormatID As String = ""
    Dim sDefaultHalfSizeFormatID As String = ""
    Dim sDefaultMarkupFormatID As String = ""
    Dim sDefaultPrintableFormatID As String = ""
    Dim sDefaultViewableFormatID As String = ""
    Dim sDefaultThumbnailFileID As String = ""
    Dim sName As String = ""
    Dim sNumber As String = ""

    Public Property DefaultDesignFormatID As String
        Get
            Return sDefaultDesignFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultDesignFormatID = Value
        End Set
    End Property

    Public Property DefaultElectronicFormatID As String
        Get
            Return sDefaultElectronicFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultElectronicFormatID = Value
        End Set
    End Property

    Public Property DefaultHalfSizeFormatID As String
        Get
            Return sDefaultHalfSizeFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultHalfSizeFormatID = Value
        End Set
    End Property

    Public Property DefaultMarkupFormatID As String
        Get
            Return sDefaultMarkupFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultMarkupFormatID = Value
        End Set
    End Property

    Public Property DefaultPrintableFormatID As String
        Get
            Return sDefaultPrintableFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultPrintableFormatID = Value
        End Set
    End Property

    Public Property DefaultViewableFormatID As String
        Get
            Return sDefaultViewableFormatID
        End Get
        Set(ByVal Value As String)
            sDefaultViewableFormatID = Value
        End Set
    End Property

    Public Property DefaultThumbnailFileID As String
        Get
            Return sDefaultThumbnailFileID
        End Get
        Set(ByVal Value As String)
            sDefaultThumbnailFileID = Value
        End Set
    End Property

    Public Property Name As String
        Get
            Return sName
        End Get
        Set(ByVal Value As String)
            sName = Value
        End Set
    End Property

    Public Property Number As String
        Get
            Return sNumber
        End Get
        Set(ByVal Value As String)
            sNumber = Value
        End Set
    End Property

End Class


'''<summary>
'''   Inherits from DORVODOR_LANLAREL_FolderItem2
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItem3

    Inherits DORVODOR_LANLAREL_FolderItem2

    ''' <summary>
    ''' The version string starts as "" and the three flags as False; nothing here derives them from
    ''' other fields, so they stay consistent only if callers keep them so.
    ''' </summary>
    Dim sTorvedorObjectVersion As String = ""
    Dim bHasDiscussions As Boolean = False
    Dim bHasLinks As Boolean = False
    Dim bHasMarkup As Boolean = False

    Public Property TorvedorObjectVersion As String
        Get
            Return sTorvedorObjectVersion
        End Get
        Set(ByVal Value As String)
            sTorvedorObjectVersion = Value
        End Set
    End Property

    Public Property HasDiscussions() As Boolean
        Get
            Return bHasDiscussions
        End Get
        Set(ByVal Value As Boolean)
            bHasDiscussions = Value
        End Set
    End Property

    Public Property HasLinks() As Boolean
        Get
            Return bHasLinks
        End Get
        Set(ByVal Value As Boolean)
            bHasLinks = Value
        End Set
    End Property

    Public Property HasMarkup() As Boolean
        Get
            Return bHasMarkup
        End Get
        Set(ByVal Value As Boolean)
            bHasMarkup = Value
        End Set
    End Property

End Class

'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_FolderItem objects
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItemCollection

    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' These two strings have no initializer, so they read back as Nothing until assigned, unlike
    ''' the item fields, which start as "".
    ''' </summary>
    Dim sCallingEntityID As String
    Dim sCallingEntityDisplayName As String

    ''' <summary>
    ''' Add is the only way in, so InnerList holds only DORVODOR_LANLAREL_FolderItem instances or
    ''' subclasses. The typed For Each in Item relies on that. Duplicates are accepted.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_FolderItem)

        InnerList.Add(oRow)

    End Sub

    ''' <summary>
    ''' ArrayList.Remove finds the first entry that Equals oRow; none of these item classes override
    ''' Equals, so only the same instance matches, and an item not in the list is ignored without
    ''' error.
    ''' </summary>
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_FolderItem)

        InnerList.Remove(oRow)

    End Sub

    ''' <summary>
    ''' The index goes straight to RemoveAt, which counts from 0, while Row counts from 1, so
    ''' Remove(1) deletes the entry that Row(2) returns; an index outside 0 to Count-1 throws
    ''' ArgumentOutOfRangeException.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    ''' <summary>
    ''' Positions count from 1: Row(1) reads InnerList slot 0 and Row(Count) reads the last entry,
    ''' while Row(0) or anything above Count throws ArgumentOutOfRangeException. Because this is the
    ''' Default property, coll(1) is shorthand for coll.Row(1).
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_FolderItem
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_FolderItem)
        End Get
    End Property

    ''' <summary>
    ''' Scans in insertion order and returns the first entry whose ID matches ignoring case, so with
    ''' duplicate IDs the later entries are never reached; for example, an entry with ID "abc" is
    ''' found by "ABC".
    ''' </summary>
    Public ReadOnly Property Item(ByVal sItemID As String) As DORVODOR_LANLAREL_FolderItem
        Get
            Dim oRow As DORVODOR_LANLAREL_FolderItem
            For Each oRow In InnerList
                ' ToUpper follows the current culture; an entry whose ID is Nothing, or a Nothing
                ' sItemID, throws NullReferenceException here.
                If oRow.ID.ToUpper = sItemID.ToUpper Then
                    Return oRow
                End If
            Next

            ' On a miss, this returns a fresh item with default values (ID "", Sequence -1)
            ' instead of Nothing. It is not added to the list, so callers must check its ID, and
            ' any change made to it is not kept.
            Return New DORVODOR_LANLAREL_FolderItem
        End Get
    End Property

    ''' <summary>
    ''' Empties the entries but leaves CallingEntityID and CallingEntityDisplayName as they were.
    ''' </summary>
    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

    Public Property CallingEntityID As String
        Get
            Return sCallingEntityID
        End Get
        Set(ByVal Value As String)
            sCallingEntityID = Value
        End Set
    End Property

    Public Property CallingEntityDisplayName As String
        Get
            Return sCallingEntityDisplayName
        End Get
        Set(ByVal Value As String)
            sCallingEntityDisplayName = Value
        End Set
    End Property

End Class


'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_FolderItem2 objects
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItemCollection2

    Inherits System.Collections.ReadOnlyCollectionBase

    ''' <summary>
    ''' As in the first collection, these start as Nothing, not "".
    ''' </summary>
    Dim sCallingEntityID As String
    Dim sCallingEntityDisplayName As String

    ''' <summary>
    ''' This has the same rules as DORVODOR_LANLAREL_FolderItemCollection, so every entry is a
    ''' DORVODOR_LANLAREL_FolderItem2 or a subclass.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_FolderItem2)

        InnerList.Add(oRow)

    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_FolderItem2)

        InnerList.Remove(oRow)

    End Sub

    ''' <summary>
    ''' This index is zero-based like RemoveAt, while Row below is one-based.
    ''' </summary>
    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_FolderItem2
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_FolderItem2)
        End Get
    End Property

    ''' <summary>
    ''' The lookup works as in the first collection: the first case-insensitive ID match wins, and a
    ''' Nothing ID on either side throws.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sItemID As String) As DORVODOR_LANLAREL_FolderItem2
        Get
            Dim oRow As DORVODOR_LANLAREL_FolderItem2
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sItemID.ToUpper Then
                    Return oRow
                End If
            Next

            ' A miss returns a new FolderItem2 with empty IDs, never Nothing, and that object is
            ' not stored in the list.
            Return New DORVODOR_LANLAREL_FolderItem2
        End Get
    End Property

    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

    Public Property CallingEntityID As String
        Get
            Return sCallingEntityID
        End Get
        Set(ByVal Value As String)
            sCallingEntityID = Value
        End Set
    End Property

    Public Property CallingEntityDisplayName As String
        Get
            Return sCallingEntityDisplayName
        End Get
        Set(ByVal Value As String)
            sCallingEntityDisplayName = Value
        End Set
    End Property

End Class


'''<summary>
'''   Read only Collection of DORVODOR_LANLAREL_FolderItem3 objects
'''</summary>
''' 
<Serializable()> Public Class DORVODOR_LANLAREL_FolderItemCollection3

    Inherits System.Collections.ReadOnlyCollectionBase

    Dim sCallingEntityID As String
    Dim sCallingEntityDisplayName As String

    ''' <summary>
    ''' This has the same rules as DORVODOR_LANLAREL_FolderItemCollection, so every entry is a
    ''' DORVODOR_LANLAREL_FolderItem3.
    ''' </summary>
    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_FolderItem3)

        InnerList.Add(oRow)

    End Sub

    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_FolderItem3)

        InnerList.Remove(oRow)

    End Sub

    Public Sub Remove(ByVal iIndex As Int32)

        InnerList.RemoveAt(iIndex)

    End Sub

    ''' <summary>
    ''' One-based: coll(1) returns InnerList slot 0, so coll(0) throws.
    ''' </summary>
    Default Public ReadOnly Property Row(ByVal iIndex As Int32) As DORVODOR_LANLAREL_FolderItem3
        Get
            Return CType(InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_FolderItem3)
        End Get
    End Property

    Public ReadOnly Property Item(ByVal sItemID As String) As DORVODOR_LANLAREL_FolderItem3
        Get
            Dim oRow As DORVODOR_LANLAREL_FolderItem3
            For Each oRow In InnerList
                If oRow.ID.ToUpper = sItemID.ToUpper Then
                    Return oRow
                End If
            Next

            ' A miss returns a new FolderItem3 with default values, never Nothing, and that object
            ' is not stored.
            Return New DORVODOR_LANLAREL_FolderItem3
        End Get
    End Property

    ''' <summary>
    ''' Clears the entries only; the calling entity values stay set.
    ''' </summary>
    Public Sub ClearAll()

        InnerList.Clear()

    End Sub

    Public Property CallingEntityID As String
        Get
            Return sCallingEntityID
        End Get
        Set(ByVal Value As String)
            sCallingEntityID = Value
        End Set
    End Property

    Public Property CallingEntityDisplayName As String
        Get
            Return sCallingEntityDisplayName
        End Get
        Set(ByVal Value As String)
            sCallingEntityDisplayName = Value
        End Set
    End Property

End Class
