''' <summary>
''' Constants holder that the tables and forms declare. No member is read.
''' </summary>
Public Class TORVEDOR_Constants
End Class
