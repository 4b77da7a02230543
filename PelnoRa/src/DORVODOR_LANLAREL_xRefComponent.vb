''' <summary>
''' Adds a file ID and a file type to DORVODOR_LANLAREL_Component.
''' DORVODOR_LANLAREL_xRefComponentList casts its entries to this type and matches them on the
''' inherited ID.
''' </summary>
<Serializable()> _
Public Class DORVODOR_LANLAREL_xRefComponent
   Inherits DORVODOR_LANLAREL_Component

#Region " Class Level Declaration "

   ''' <summary>
   ''' Neither field has an initializer, so both stay Nothing until set.
   ''' </summary>
   Private sFileID As String
   Private sFileType As String

#End Region

#Region " Properties "

   Public Property FileID() As String
       Get
           Return sFileID
       End Get
       Set(ByVal Value As String)
           sFileID = Value
       End Set
   End Property

   Public Property FileType() As String
       Get
           Return sFileType
       End Get
       Set(ByVal Value As String)
           sFileType = Value
       End Set
   End Property

#End Region

End Class
