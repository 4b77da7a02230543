' Defines an item record in a fuller and a smaller form, plus a list of the smaller form.
' DORVODOR_LANLAREL_Item_Heavy adds to the shared base a description, attribute and format
' collections, default format IDs with their orderable flags, and entry and edit times.
' DORVODOR_LANLAREL_ItemInfo adds only TypeID. DORVODOR_LANLAREL_ItemList stores ItemInfo rows and
' finds them by the inherited ID, ignoring case. It also keeps a separate CurrentVersion object
' that is not one of its rows.
Option Strict On
Option Explicit On

<Serializable()> _
Public Class DORVODOR_LANLAREL_Item_Heavy
    Inherits DORVODOR_LANLAREL_Item_Base

    ''' <summary>
    ''' Both are public fields created with each instance, so they are never Nothing unless a caller
    ''' reassigns them.
    ''' </summary>
    Public Attributes As New DORVODOR_LANLAREL_AttributeList
    Public Formats As New DORVODOR_LANLAREL_FormatList

    Private sDescription As String = ""
    Private sDefaultDesignFormatId As String = ""
    Private sDefaultElectronicFormatId As String = ""
    Private sDefaultHalfSizeFormatId As String = ""
    Private sDefaultPrintableFormatId As String = ""
    Private sDefaultThumbnailComponentId As String = ""
    Private sDefaultViewableFormatId As String = ""
    ''' <summary>
    ''' New Date equals the Date default value, which is what Nothing means for a Date, so an unset
    ''' time reads back as an empty string.
    ''' </summary>
    Private dEnterDateTime As New Date
    Private bIsDefaultDesignFormatOrderable As Boolean = False
    Private bIsDefaultElectronicFormatOrderable As Boolean = False
    Private bIsDefaultHalfSizeFormatOrderable As Boolean = False
    Private bIsDefaultViewableFormatOrderable As Boolean = False
    Private bIsDefaultPrintableFormatOrderable As Boolean = False
    Private bIsInstantPrintable As Boolean = False
    Private sItemTypeName As String = ""
    Private dLastEditDateTime As New Date
    Private bOrderable As Boolean = False
    Private sTypeID As String = ""
    Private sUnderChangeComment As String = ""
    Private sUnderChangeEntityName As String = ""

    Public Property Description() As String
        Get
            Return sDescription
        End Get
        Set(ByVal Value As String)
            sDescription = Value
        End Set
    End Property
    Public Property DefaultDesignFormatId() As String
        Get
            Return sDefaultDesignFormatId
        End Get
        Set(ByVal Value As String)
            sDefaultDesignFormatId = Value
        End Set
    End Property
    Public Property DefaultElectronicFormatId() As String
        Get
            Return sDefaultElectronicFormatId
        End Get
        Set(ByVal Value As String)
            sDefaultElectronicFormatId = Value
        End Set
    End Property
    Public Property DefaultHalfSizeFormatId() As String
        Get
            Return sDefaultHalfSizeFormatId
        End Get
        Set(ByVal Value As String)
            sDefaultHalfSizeFormatId = Value
        End Set
    End Property
    Public Property DefaultPrintableFormatId() As String
        Get
            Return sDefaultPrintableFormatId
        End Get
        Set(ByVal Value As String)
            sDefaultPrintableFormatId = Value
        End Set
    End Property
    Public Property DefaultThumbnailComponentId() As String
        Get
            Return sDefaultThumbnailComponentId
        End Get
        Set(ByVal Value As String)
            sDefaultThumbnailComponentId = Value
        End Set
    End Property
    Public Property DefaultViewableFormatId() As String
        Get
            Return sDefaultViewableFormatId
        End Get
        Set(ByVal Value As String)
            sDefaultViewableFormatId = Value
        End Set
    End Property
    ''' <summary>
    ''' Stored as a Date but exposed as text. The getter gives "" for the default value and
    ''' otherwise formats with "G" (short date and long time in the current culture), so the text
    ''' read back can differ from the text set, e.g. by gaining seconds.
    ''' </summary>
    Public Property EnterDateTime() As String
        Get
            If dEnterDateTime = Nothing Then Return ""
            Return dEnterDateTime.ToString("G")
        End Get
        Set(ByVal Value As String)
            ' IsDate and CDate parse by the current culture. Text that is empty or not a date,
            ' such as "abc", resets the field to the default instead of throwing, so the getter
            ' then returns "".
            If IsDate(Value) Then
                dEnterDateTime = CDate(Value)
            Else
                dEnterDateTime = Nothing
            End If
        End Set
    End Property
    Public Property IsDefaultDesignFormatOrderable() As Boolean
        Get
            Return bIsDefaultDesignFormatOrderable
        End Get
        Set(ByVal Value As Boolean)
            bIsDefaultDesignFormatOrderable = Value
        End Set
    End Property
    Public Property IsDefaultElectronicFormatOrderable() As Boolean
        Get
            Return bIsDefaultElectronicFormatOrderable
        End Get
        Set(ByVal Value As Boolean)
            bIsDefaultElectronicFormatOrderable = Value
        End Set
    End Property
    Public Property IsDefaultHalfSizeFormatOrderable() As Boolean
        Get
            Return bIsDefaultHalfSizeFormatOrderable
        End Get
        Set(ByVal Value As Boolean)
            bIsDefaultHalfSizeFormatOrderable = Value
        End Set
    End Property
    Public Property IsDefaultViewableFormatOrderable() As Boolean
        Get
            Return bIsDefaultViewableFormatOrderable
        End Get
        Set(ByVal Value As Boolean)
            bIsDefaultViewableFormatOrderable = Value
        End Set
    End Property
    Public Property IsDefaultPrintableFormatOrderable() As Boolean
        Get
            Return bIsDefaultPrintableFormatOrderable
        End Get
        Set(ByVal Value As Boolean)
            bIsDefaultPrintableFormatOrderable = Value
        End Set
    End Property
    Public Property IsInstantPrintable() As Boolean
        Get
            Return bIsInstantPrintable
        End Get
        Set(ByVal Value As Boolean)
            bIsInstantPrintable = Value
        End Set
    End Property
    Public Property ItemTypeName() As String
        Get
            Return sItemTypeName
        End Get
        Set(ByVal Value As String)
            sItemTypeName = Value
        End Set
    End Property
    ''' <summary>
    ''' Works like EnterDateTime: the default value reads as "", anything else as "G" text.
    ''' </summary>
    Public Property LastEditDateTime() As String
        Get
            If dLastEditDateTime = Nothing Then Return ""
            Return dLastEditDateTime.ToString("G")
        End Get
        Set(ByVal Value As String)
            ' Unparseable text clears the stored time rather than keeping the last valid one.
            If IsDate(Value) Then
                dLastEditDateTime = CDate(Value)
            Else
                dLastEditDateTime = Nothing
            End If

        End Set
    End Property
    Public Property Orderable() As Boolean
        Get
            Return bOrderable
        End Get
        Set(ByVal Value As Boolean)
            bOrderable = Value
        End Set
    End Property
    Public Property TypeID() As String
        Get
            Return sTypeID
        End Get
        Set(ByVal Value As String)
            sTypeID = Value
        End Set
    End Property
    Public Property UnderChangeComment() As String
        Get
            Return sUnderChangeComment
        End Get
        Set(ByVal Value As String)
            sUnderChangeComment = Value
        End Set
    End Property
    Public Property UnderChangeEntityName() As String
        Get
            Return sUnderChangeEntityName
        End Get
        Set(ByVal Value As String)
            sUnderChangeEntityName = Value
        End Set
    End Property

End Class

''' <summary>
''' The smaller item form: the base members plus TypeID.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ItemInfo
    Inherits DORVODOR_LANLAREL_Item_Base

    Private sTypeID As String

    Public Sub New()
        ' The base constructor runs first; TypeID is then set to "" so that it reads as an empty
        ' string rather than Nothing.
        MyBase.new()

        sTypeID = ""

    End Sub
    Public Property TypeID() As String
        Get
            Return sTypeID
        End Get
        Set(ByVal Value As String)
            sTypeID = Value
        End Set
    End Property


End Class

''' <summary>
''' A collection of ItemInfo rows. The default Row property counts from 1, while Remove by index
''' passes a position counting from 0 to RemoveAt.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ItemList
    Inherits System.Collections.ReadOnlyCollectionBase

    Public Sub Add(ByVal oRow As DORVODOR_LANLAREL_ItemInfo)
        MyBase.InnerList.Add(oRow)
    End Sub
    Public Sub Remove(ByVal oRow As DORVODOR_LANLAREL_ItemInfo)
        MyBase.InnerList.Remove(oRow)
    End Sub
    Public Sub Remove(ByVal iIndex As Integer)
        MyBase.InnerList.RemoveAt(iIndex)
    End Sub

    Default Public ReadOnly Property Row(ByVal iIndex As Integer) As DORVODOR_LANLAREL_ItemInfo
        Get
            ' Row(1) returns the first row; Row(0) becomes index -1 and the inner list throws
            ' ArgumentOutOfRangeException.
            Return CType(MyBase.InnerList.Item(iIndex - 1), DORVODOR_LANLAREL_ItemInfo)
        End Get
    End Property
    ''' <summary>
    ''' Matches on the ID inherited from the base class, ignoring case, and returns the first hit. A
    ''' miss returns a new ItemInfo that is not added to the list.
    ''' </summary>
    Public ReadOnly Property Item(ByVal sItemID As String) As DORVODOR_LANLAREL_ItemInfo
        Get
            Dim oRow As DORVODOR_LANLAREL_ItemInfo
            Dim sTempID As String

            For Each oRow In MyBase.InnerList
                sTempID = oRow.ID
                If sTempID.ToUpper = sItemID.ToUpper Then Return CType(oRow, DORVODOR_LANLAREL_ItemInfo)
            Next

            Return New DORVODOR_LANLAREL_ItemInfo
        End Get
    End Property

    Public Sub ClearAll()
        MyBase.InnerList.Clear()
    End Sub

    ''' <summary>
    ''' Held apart from the inner list: Add, Remove and ClearAll never touch it. It starts as its
    ''' own new ItemInfo rather than Nothing.
    ''' </summary>
    Private oCurrentVersion As New DORVODOR_LANLAREL_ItemInfo
    Public Property CurrentVersion() As DORVODOR_LANLAREL_ItemInfo
        Get
            Return oCurrentVersion
        End Get
        Set(ByVal Value As DORVODOR_LANLAREL_ItemInfo)
            ' The setter accepts any value, including Nothing, and does not add it to the rows.
            oCurrentVersion = Value
        End Set
    End Property

End Class
