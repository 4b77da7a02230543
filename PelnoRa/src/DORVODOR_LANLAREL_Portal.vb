''' <summary>
''' Plain data holder for one portal. Binary serialization stores the private fields by name, so
''' renaming one stops older serialized data from loading.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_Portal

#Region " Class Level Declarations "

	''' <summary>
	''' Every string field starts as an empty string, so a new portal returns "" from each
	''' property, not Nothing, until a value is set.
	''' </summary>
	Private sAuthenticationMethod As String = ""
	Private sDefaultItemSearchId As String = ""
	Private sDefaultPrintLocationID As String = ""
	Private sDefaultProductSearchID As String = ""
	Private sDescription As String = ""
	Private sDisplayName As String = ""
	Private sEntitySearchID As String = ""
	Private sEULAFileId As String = ""
	Private sID As String = ""
	Private sLayoutID As String = ""
	Private sOwnerID As String = ""
	Private sPaymentMethods As String = ""
	Private sPortalThemeID As String = ""
	Private sPriceDisplayOption As String = ""
	Private sPriceText As String = ""
	Private sStatus As String = ""
	Private sStatusDisplayName As String = ""

	''' <summary>
	''' Created with every portal and exposed as a field, so it is not Nothing unless a caller
	''' assigns Nothing to it.
	''' </summary>
	Public Settings As New DORVODOR_LANLAREL_NameValueCollection

	Private sBasePortalURL As String = ""

#End Region

#Region " Properites "

	'Properties for the Portal 
	Public Property AuthenticationMethod() As String
		Get
			Return sAuthenticationMethod
		End Get
		Set(ByVal Value As String)
			' No setter in this class checks its value. Nothing is stored as given, and the
			' getter then returns Nothing instead of an empty string.
			sAuthenticationMethod = Value
		End Set
	End Property

	Public Property DefaultItemSearchID() As String
		Get
			Return sDefaultItemSearchId
		End Get
		Set(ByVal Value As String)
			sDefaultItemSearchId = Value
		End Set
	End Property

	Public Property DefaultPrintLocationID() As String
		Get
			Return sDefaultPrintLocationID
		End Get
		Set(ByVal Value As String)
			sDefaultPrintLocationID = Value
		End Set
	End Property

	Public Property DefaultProductSearchID() As String
		Get
			Return sDefaultProductSearchID
		End Get
		Set(ByVal Value As String)
			sDefaultProductSearchID = Value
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

	Public Property EntitySearchID() As String
		Get
			Return sEntitySearchID
		End Get
		Set(ByVal Value As String)
			sEntitySearchID = Value
		End Set
	End Property

	Public Property EULAFileID() As String
		Get
			Return sEULAFileId
		End Get
		Set(ByVal Value As String)
			sEULAFileId = Value
		End Set
	End Property

	Public Property ID() As String
		Get
			Return sID
		End Get
		Set(ByVal Value As String)
			sID = Value
		End Set
	End Property

	Public Property LayoutID() As String
		Get
			Return sLayoutID
		End Get
		Set(ByVal Value As String)
			sLayoutID = Value
		End Set
	End Property

	Public Property OwnerID() As String
		Get
			Return sOwnerID
		End Get
		Set(ByVal Value As String)
			sOwnerID = Value
		End Set
	End Property

	Public Property PaymentMethods() As String
		Get
			Return sPaymentMethods
		End Get
		Set(ByVal Value As String)
			sPaymentMethods = Value
		End Set
	End Property

	Public Property PortalThemeID() As String
		Get
			Return sPortalThemeID
		End Get
		Set(ByVal Value As String)
			sPortalThemeID = Value
		End Set
	End Property

	Public Property PriceDisplayOption() As String
		Get
			Return sPriceDisplayOption
		End Get
		Set(ByVal Value As String)
			sPriceDisplayOption = Value
		End Set
	End Property

	Public Property PriceText() As String
		Get
			Return sPriceText
		End Get
		Set(ByVal Value As String)
			sPriceText = Value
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

	''' <summary>
	''' If DisplayName is empty the list entry shows blank. If it was set to Nothing, ToString
	''' returns Nothing.
	''' </summary>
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
