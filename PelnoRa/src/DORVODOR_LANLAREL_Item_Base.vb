' Holds the identity, version, ownership, status and date fields shared by items; because it is
' MustInherit it is created only through subclasses such as FolderItem. Text fields start as "".
' The three dates are stored as Date values but read and written as strings. Input that parses as
' a date is kept and anything else resets the value. An unset date reads back as "" and a set one
' as a short date in the current culture. ToString yields the display name.
Option Strict On
Option Explicit On

Imports System

'''<summary>
'''   Has the following attributes
'''   ID, DisplayName, Revision, Version
'''   IsCurrentVersion, IsSet
'''   OwnerID and display name
'''</summary>
''' 
<Serializable()> Public MustInherit Class DORVODOR_LANLAREL_Item_Base

    ''' <summary>
    ''' The three dates start at the default Date value, which is also what Nothing assigns, and the
    ''' getters treat that value as unset.
    ''' </summary>
    Dim dCreateDate As Date = New Date
    Dim sDisplayName As String = ""
    Dim dExpireDate As Date = New Date
    Dim sId As String = ""
    ''' <summary>
    ''' Both flags start as False, and nothing in this class changes them.
    ''' </summary>
    Dim bIsCurrentVersion As Boolean = False
    Dim bIsSet As Boolean = False
    Dim sNextVersionId As String = ""
    Dim sOwnerId As String = ""
    Dim sPreviousVersionId As String = ""
    Dim dReleaseDate As Date = New Date
    Dim sRevision As String = ""
    Dim sSourceItemId As String = ""
    Dim sSourceApplication As String = ""
    Dim sSourceType As String = ""
    Dim sStatus As String = ""
    Dim sUnderChangeEntityId As String = ""
    Dim sUnderChangeStatus As String = ""
    Dim sVersion As String = ""
    Dim sVersionControlType As String = ""
    Dim sStatusDisplayName As String = ""
    Dim sUnderChangeStatusDisplayName As String = ""

    Public Property CreateDate() As String
        Get
            '   The create date is stored as a date object
            '   Trust in the .ToString(format string) value to do the right thing
            If dCreateDate = Nothing Then Return ""

            ' Formats with the short date pattern, so any time of day is dropped and the text
            ' follows the current culture.
            Return dCreateDate.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' IsDate and CDate use the current culture; text they reject, including "" and
            ' Nothing, clears a previous date instead of leaving it in place.
            If IsDate(Value) Then
                dCreateDate = CDate(Value)
            Else
                dCreateDate = Nothing
            End If
        End Set
    End Property
    Public Property DisplayName() As String
        Get
            Return sDisplayName
        End Get
        Set(ByVal Value As String)
            sDisplayName = Value
        End Set
    End Property
    Public Property ExpireDate() As String
        Get
            '   The expire date is stored as a date object
            '   Trust in the .ToString(format string) value to do the right thing
            If dExpireDate = Nothing Then Return ""

            ' Assigning to the property name sets the getter's return value, which is returned at
            ' End Get, so this acts like Return in the other date getters.
            ExpireDate = dExpireDate.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' Uses the same parse-or-clear rule as CreateDate.
            If IsDate(Value) Then
                dExpireDate = CDate(Value)
            Else
                dExpireDate = Nothing
            End If
        End Set
    End Property
    ''' <summary>
    ''' The collection lookups call ID.ToUpper, so setting this to Nothing makes any ID lookup in a
    ''' collection holding the item throw NullReferenceException.
    ''' </summary>
    Public Property ID() As String
        Get
            Return sId
        End Get
        Set(ByVal Value As String)
            sId = Value
        End Set
    End Property
    Public Property IsCurrentVersion() As Boolean
        Get
            Return bIsCurrentVersion
        End Get
        Set(ByVal Value As Boolean)
            bIsCurrentVersion = Value
        End Set
    End Property
    Public Property IsSet() As Boolean
        Get
            Return bIsSet
        End Get
        Set(ByVal Value As Boolean)
            bIsSet = Value
        End Set
    End Property
    Public Property NextVersionId() As String
        Get
            Return sNextVersionId
        End Get
        Set(ByVal Value As String)
            sNextVersionId = Value
        End Set
    End Property
    Public Property OwnerId() As String
        Get
            Return sOwnerId
        End Get
        Set(ByVal Value As String)
            sOwnerId = Value
        End Set
    End Property
    Public Property PreviousVersionId() As String
        Get
            Return sPreviousVersionId
        End Get
        Set(ByVal Value As String)
            sPreviousVersionId = Value
        End Set
    End Property
    Public Property ReleaseDate() As String
        Get
            '   The release date is stored as a date object
            '   Trust in the .ToString(format string) value to do the right thing
            If dReleaseDate = Nothing Then Return ""

            Return dReleaseDate.ToString("d")
        End Get
        Set(ByVal Value As String)
            ' Uses the same parse-or-clear rule as CreateDate.
            If IsDate(Value) Then
                dReleaseDate = CDate(Value)
            Else
                dReleaseDate = Nothing
            End If
        End Set
    End Property
    Public Property Revision() As String
        Get
            Return sRevision
        End Get
        Set(ByVal Value As String)
            sRevision = Value
        End Set
    End Property
    Public Property SourceItemId() As String
        Get
            Return sSourceItemId
        End Get
        Set(ByVal Value As String)
            sSourceItemId = Value
        End Set
    End Property
    Public Property SourceApplication() As String
        Get
            Return sSourceApplication
        End Get
        Set(ByVal Value As String)
            sSourceApplication = Value
        End Set
    End Property
    Public Property SourceType() As String
        Get
            Return sSourceType
        End Get
        Set(ByVal Value As String)
            sSourceType = Value
        End Set
    End Property
    Public Property Status() As String
        Get
            Return sStatus
        End Get
        Set(ByVal Value As String)
            sStatus = Value
        End Set
    End Property
    Public Property UnderChangeEntityId() As String
        Get
            Return sUnderChangeEntityId
        End Get
        Set(ByVal Value As String)
            sUnderChangeEntityId = Value
        End Set
    End Property
    Public Property UnderChangeStatus() As String
        Get
            Return sUnderChangeStatus
        End Get
        Set(ByVal Value As String)
            sUnderChangeStatus = Value
        End Set
    End Property
    Public Property Version() As String
        Get
            Return sVersion
        End Get
        Set(ByVal Value As String)
            sVersion = Value
        End Set
    End Property
    Public Property VersionControlType() As String
        Get
            Return sVersionControlType
        End Get
        Set(ByVal Value As String)
            sVersionControlType = Value
        End Set
    End Property
    Public Property StatusDisplayName() As String
        Get
            Return sStatusDisplayName
        End Get
        Set(ByVal Value As String)
            sStatusDisplayName = Value
        End Set
    End Property
    Public Property UnderChangeStatusDisplayName() As String
        Get
            Return sUnderChangeStatusDisplayName
        End Get
        Set(ByVal Value As String)
            sUnderChangeStatusDisplayName = Value
        End Set
    End Property
    ''' <summary>
    ''' DisplayName is "" until set, so an unnamed item shows as blank text wherever its string form
    ''' is used.
    ''' </summary>
    Public Overrides Function ToString() As String
        '''<summary>
        '''   Default display value for the object.
        '''</summary>

        Return DisplayName()

    End Function

End Class
