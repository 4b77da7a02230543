''' <summary>
''' Summary product record held in DORVODOR_LANLAREL_ProductList, which finds rows by Id, ignoring case.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_ProductInfo

#Region " Class Level Declarations "

	''' <summary>
	''' Nothing for a Date is Date.MinValue. The date getters return "" for it, so that value
	''' always reads as no date.
	''' </summary>
	Private dCreateDate As Date = Nothing
	Private sDisplayName As String = ""
	Private dExpireDate As Date = Nothing
	Private sFolderId As String = ""
	Private sId As String = ""
	Private bIsCurrentVersion As Boolean = False
	Private sNextVersionId As String = ""
	Private sOwnerId As String = ""
	Private sPreviousVersionId As String = ""
	Private sProductTypeId As String = ""
	Private sProductTypeName As String = ""
	Private dReleaseDate As Date = Nothing
	''' <summary>
	''' Revision and Version are free strings. Nothing here compares or orders them.
	''' </summary>
	Private sRevision As String = ""
	Private sSourceProductId As String = ""
	Private sStatus As String = ""
	Private sStatusDisplayName As String = ""
	Private sVersion As String = ""
	Private sVersionControlType As String = ""

       ''' <summary>
       ''' Created with every record, so callers can fill in the parent fields without creating it
       ''' first.
       ''' </summary>
       Public ParentInfo As New DORVODOR_ParentInfo

#End Region

#Region " Properties "

	''' <summary>
	''' Reads give only the current culture's short date. Strings that IsDate rejects, including
	''' "", clear the field rather than throw.
	''' </summary>
	Public Property CreateDate() As String
		Get
			If dCreateDate = Nothing Then Return ""
			Return dCreateDate.ToString("d")
		End Get
		Set(ByVal Value As String)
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

	Public Property Id() As String
		Get
			Return sId
		End Get
		Set(ByVal Value As String)
			' A Nothing Id makes DORVODOR_LANLAREL_ProductList.Item throw NullReferenceException when
			' its search reaches this row.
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

	Public Property Revision() As String
		Get
			Return sRevision
		End Get
		Set(ByVal Value As String)
			sRevision = Value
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

#End Region

#Region " Functions "

	Public Overrides Function ToString() As String
		'Override the ToString function to return the DisplayName. This will
		'help with programming so that someone can add the product itself
		'to a control like a listbox, instead of having to set a DisplayName
		'and Value for the listitem. Now, the listbox will know to display the DisplayName
		'using this function and when someone wants to access the product later,
		'they can look at the Value of the selected item which will be the product
		'object containing all the product info, including the id.
		Return sDisplayName
	End Function

#End Region

End Class
