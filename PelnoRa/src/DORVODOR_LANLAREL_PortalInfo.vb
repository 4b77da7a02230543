''' <summary>
''' Lighter portal record held in DORVODOR_LANLAREL_PortalList, which finds rows by ID. Fields start as
''' empty strings, so a fresh row's ID compares equal to "".
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_PortalInfo

#Region " Class Level Declaration "

	Private sDisplayName As String = ""
	Private sFolderId As String = ""
	Private sId As String = ""
	Private sOwnerId As String = ""
	Private sStatus As String = ""
	Private sStatusDisplayName As String = ""

#End Region

#Region " Properties "

	Public Property DisplayName() As String
		Get
			Return sDisplayName
		End Get
		Set(ByVal Value As String)
			sDisplayName = Value
		End Set
	End Property

	Public Property FolderID() As String
		Get
			Return sFolderId
		End Get
		Set(ByVal Value As String)
			sFolderId = Value
		End Set
	End Property

	Public Property ID() As String
		Get
			Return sId
		End Get
		Set(ByVal Value As String)
			' Setting ID to Nothing makes DORVODOR_LANLAREL_PortalList.Item throw NullReferenceException
			' when its search reaches this row.
			sId = Value
		End Set
	End Property

	Public Property OwnerID() As String
		Get
			Return sOwnerId
		End Get
		Set(ByVal Value As String)
			sOwnerId = Value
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

#End Region

#Region " Functions "

	Public Overrides Function ToString() As String
		'Override the ToString function to return the DisplayName. This will
		'help with programming so that someone can add the portal itself
		'to a control like a listbox, instead of having to set a DisplayName
		'and Value for the listitem. Now, the listbox will know to display the DisplayName
		'using this function and when someone wants to access the portal later,
		'they can look at the Value of the selected item which will be the portal
		'object containing all the portal info, including the id.
		Return sDisplayName
	End Function

#End Region

End Class
