''' <summary>
''' Holds a full product record as plain fields behind get/set properties, with an attribute list
''' attached as a public field. Four dates (CreateDate, EnterDateTime, ExpireDate, ReleaseDate) are
''' kept as Date values but read and written as strings. The setters parse any text that IsDate
''' accepts and clear the value otherwise. The getters return the short date, or an empty string
''' when the date is unset. ToString returns DisplayName, so an instance placed in a list control
''' shows its name.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_Product

#Region " Class Level Declarations "

   ''' <summary>
   ''' The list is created with each product, so it can be filled without a null check; because it
   ''' is a public field, callers can also replace it.
   ''' </summary>
   Public Attributes As New DORVODOR_LANLAREL_AttributeList_2

   ''' <summary>
   ''' Nothing for a Date is its default value, the earliest date a Date can hold. The date getters
   ''' treat that value as unset and return an empty string.
   ''' </summary>
   Private dCreateDate As Date = Nothing
   Private sDescription As String = ""
Private sDisplayName As String = ""
''' <summary>
''' The time of day is kept when this is set, but the EnterDateTime getter formats with "d", so only
''' the date part is ever read back.
''' </summary>
Private dEnterDateTime As Date = Nothing
   Private dExpireDate As Date = Nothing
   Private sFolderId As String = ""
   Private bFolderNavigation As Boolean = False
   Private sId As String = ""
   Private bIsArchived As Boolean = False
   Private bIsCurrentVersion As Boolean = False
   Private bIsDeleted As Boolean = False
   ''' <summary>
   ''' These flags are only stored. No setter in this class raises IsDirty or changes IsSaved or
   ''' IsValid, so callers set them themselves.
   ''' </summary>
   Private bIsDirty As Boolean = False
   Private bIsSaved As Boolean = False
   Private bIsValid As Boolean = False
   Private sNextVersionId As String = ""
   Private sOwnerId As String = ""
   Private sPassword As String = ""
   ''' <summary>
   ''' This is kept apart from sPassword: setting Password leaves PasswordToUpper as it was, and
   ''' setting PasswordToUpper leaves Password as it was.
   ''' </summary>
   Private sPasswordToUpper As String = ""
   Private bPasswordProtect As Boolean = False
   Private sPreviousVersionId As String = ""
   Private sPrintLocationId As String = ""
   Private sProductTypeId As String = ""
   Private sProductTypeName As String = ""
   Private dReleaseDate As Date = Nothing
   Private sSourceProductId As String = ""
   Private sStatus As String = ""
   Private sStatusDisplayName As String = ""
   Private sThumbnailFileId As String = ""
   Private sVersionControlType As String = ""

#End Region

#Region " Properties "

Public Property CreateDate() As String
	Get
		' An unset date and a date equal to the Date default both come back as an empty string.
		If dCreateDate = Nothing Then Return ""
		' "d" is the current culture's short date pattern, so the time of day is dropped and the
		' text differs between cultures. Feeding this text back to the setter gives the same date
		' at midnight.
		Return dCreateDate.ToString("d")
	End Get
       Set(ByVal Value As String)
           ' IsDate and CDate both parse using the current culture, so a date written in another
           ' culture's order may be rejected or read differently. Rejected, empty or Nothing input
           ' clears the date instead of throwing.
           If IsDate(Value) Then
               dCreateDate = CDate(Value)
           Else
               dCreateDate = Nothing
           End If
       End Set
   End Property

   Public Property Description() As String
       Get
           Return sDescription
       End Get
       Set(ByVal Value As String)
           sDescription = Value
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

Public Property EnterDateTime() As String
	Get
		If dEnterDateTime = Nothing Then Return ""
		Return dEnterDateTime.ToString("d")
	End Get
	Set(ByVal Value As String)
		If IsDate(Value) Then
			dEnterDateTime = CDate(Value)
		Else
			dEnterDateTime = Nothing
		End If
	End Set
End Property

Public Property ExpireDate() As String
	Get
		If dExpireDate = Nothing Then Return ""
		Return dExpireDate.ToString("d")
	End Get
	Set(ByVal Value As String)
		If IsDate(Value) Then
			dExpireDate = CDate(Value)
		Else
			dExpireDate = Nothing
		End If
	End Set
End Property

Public Property FolderId() As String
	Get
		Return sFolderId
	End Get
	Set(ByVal Value As String)
		sFolderId = Value
	End Set
End Property

Public Property FolderNavigation() As Boolean
	Get
		Return bFolderNavigation
	End Get
	Set(ByVal Value As Boolean)
		bFolderNavigation = Value
	End Set
End Property

Public Property Id() As String
	Get
		Return sId
	End Get
	Set(ByVal Value As String)
		sId = Value
	End Set
End Property

Public Property IsArchived() As Boolean
	Get
		Return bIsArchived
	End Get
	Set(ByVal Value As Boolean)
		bIsArchived = Value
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

Public Property Password() As String
	Get
		Return sPassword
	End Get
	Set(ByVal Value As String)
		sPassword = Value
	End Set
End Property

Public Property PasswordProtect() As Boolean
	Get
		Return bPasswordProtect
	End Get
	Set(ByVal Value As Boolean)
		bPasswordProtect = Value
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

Public Property PrintLocationId() As String
	Get
		Return sPrintLocationId
	End Get
	Set(ByVal Value As String)
		sPrintLocationId = Value
	End Set
End Property

Public Property ProductTypeId() As String
	Get
		Return sProductTypeId
	End Get
	Set(ByVal Value As String)
		sProductTypeId = Value
	End Set
End Property

Public Property ProductTypeName() As String
	Get
		Return sProductTypeName
	End Get
	Set(ByVal Value As String)
		sProductTypeName = Value
	End Set
End Property

Public Property ReleaseDate() As String
	Get
		If dReleaseDate = Nothing Then Return ""
		Return dReleaseDate.ToString("d")
	End Get
	Set(ByVal Value As String)
		If IsDate(Value) Then
			dReleaseDate = CDate(Value)
		Else
			dReleaseDate = Nothing
		End If
	End Set
End Property

Public Property SourceProductId() As String
	Get
		Return sSourceProductId
	End Get
	Set(ByVal Value As String)
		sSourceProductId = Value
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

Public Property StatusDisplayName() As String
	Get
		Return sStatusDisplayName
	End Get
	Set(ByVal Value As String)
		sStatusDisplayName = Value
	End Set
End Property

Public Property ThumbnailFileId() As String
	Get
		Return sThumbnailFileId
	End Get
	Set(ByVal Value As String)
		sThumbnailFileId = Value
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

Public Property PasswordToUpper() As String
	Get
		Return sPasswordToUpper
	End Get
	Set(ByVal Value As String)
		sPasswordToUpper = Value
	End Set
End Property

#End Region

#Region " Methods "

''' <summary>
''' This returns an empty string for a new product, since sDisplayName starts as "".
''' </summary>
Public Overrides Function ToString() As String
	Return sDisplayName
End Function

#End Region

End Class
