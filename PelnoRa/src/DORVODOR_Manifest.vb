Imports System.IO

#Region "***** DORVODOR_MANIFEST *****"
''' <summary>
''' The check-in manifest. SaveManifestXML writes it as Manifest.xml into a folder; the check-in
''' bundle carries that file beside the inner archive named by Design_FileName, and the document
''' server reads it back with LoadManifestXML to file the archive in the folder ParentInfo names.
''' Each part is a table of the XML, one column a property.
''' </summary>
Public Class DORVODOR_Manifest

    ''' <summary>
    ''' Save and load both join this fixed name to the folder they are given, so a folder holds at
    ''' most one manifest.
    ''' </summary>
    Public Const ManifestFileName As String = "Manifest.xml"

    ''' <summary>
    ''' ParentInfo, AddFormat, Attributes, FileLists and xRefs are fields, not properties, so the
    ''' reflection in AddRow skips them. The "Manifest" row gets only Default_Status and
    ''' Design_FileName, and each part is written as its own table instead.
    ''' </summary>
    Public ParentInfo As New DORVODOR_ParentInfo
    Public AddFormat As New DORVODOR_Manifest_AddFormat
    Public Attributes As New DORVODOR_Manifest_Attributes
    Public FileLists As New DORVODOR_Manifest_FileLists
    Public xRefs As New DORVODOR_Manifest_xRefs
    Dim sDefault_Status As String = ""
    Dim sDesign_FileName As String = ""

    Public Property Default_Status() As String
        Get
            Return (sDefault_Status)
        End Get
        Set(ByVal Value As String)
            sDefault_Status = Value
        End Set
    End Property

    Public Property Design_FileName() As String
        Get
            Return (sDesign_FileName)
        End Get
        Set(ByVal Value As String)
            sDesign_FileName = Value
        End Set
    End Property

    Public Sub SaveManifestXML(ByVal sFolder As String)
        Dim oDS As New DataSet("DORVODOR_Manifest")

        ' Each single object becomes a one-row table. Each collection becomes one row per entry,
        ' with its table named after it.
        AddRow(oDS, "Manifest", Me)
        AddRow(oDS, "ParentInfo", ParentInfo)
        AddRow(oDS, "AddFormat", AddFormat)
        ' AddFormat.Attributes and Attributes are read by position, from 1 through Count.
        ' FileLists and xRefs are enumerated directly.
        For iCount As Integer = 1 To AddFormat.Attributes.Count
            AddRow(oDS, "AddFormat_Attributes", AddFormat.Attributes.Row(iCount))
        Next
        For iCount As Integer = 1 To Attributes.Count
            AddRow(oDS, "Attributes", Attributes.Row(iCount))
        Next
        For Each oRow As DORVODOR_Manifest_FileLists_Row In FileLists
            AddRow(oDS, "FileLists", oRow)
        Next
        For Each oRow As DORVODOR_Manifest_xRefs_Row In xRefs
            AddRow(oDS, "xRefs", oRow)
        Next

        Directory.CreateDirectory(sFolder)
        ' WriteSchema stores the table and column layout in the file, which lets the ReadSchema
        ' load rebuild the tables. Every column is String, so types come back only through
        ' ReadRow's conversion.
        oDS.WriteXml(Path.Combine(sFolder, ManifestFileName), XmlWriteMode.WriteSchema)
        oDS.Dispose()
    End Sub

    ''' <summary>
    ''' Replaces what this manifest holds with the Manifest.xml in sFolder.
    ''' </summary>
    Public Sub LoadManifestXML(ByVal sFolder As String)
        Dim oDS As New DataSet

        oDS.ReadXml(Path.Combine(sFolder, ManifestFileName), XmlReadMode.ReadSchema)
        ' ParentInfo and AddFormat become new objects, while the three collections are cleared in
        ' place. Code holding the old ParentInfo or AddFormat will not see the loaded values, but
        ' code holding a collection will.
        ParentInfo = New DORVODOR_ParentInfo
        AddFormat = New DORVODOR_Manifest_AddFormat
        Attributes.ClearAll()
        FileLists.ClearAll()
        xRefs.ClearAll()
        ' A table missing from the file yields no rows, so that part simply stays empty.
        For Each oDR As DataRow In Rows(oDS, "Manifest")
            ReadRow(oDR, Me)
        Next
        For Each oDR As DataRow In Rows(oDS, "ParentInfo")
            ReadRow(oDR, ParentInfo)
        Next
        For Each oDR As DataRow In Rows(oDS, "AddFormat")
            ReadRow(oDR, AddFormat)
        Next
        For Each oDR As DataRow In Rows(oDS, "AddFormat_Attributes")
            Dim oRow As New DORVODOR_Manifest_Attributes_Row
            ReadRow(oDR, oRow)
            AddFormat.Attributes.Add(oRow)
        Next
        For Each oDR As DataRow In Rows(oDS, "Attributes")
            Dim oRow As New DORVODOR_Manifest_Attributes_Row
            ReadRow(oDR, oRow)
            Attributes.Add(oRow)
        Next
        For Each oDR As DataRow In Rows(oDS, "FileLists")
            Dim oRow As New DORVODOR_Manifest_FileLists_Row
            ReadRow(oDR, oRow)
            FileLists.Add(oRow)
        Next
        For Each oDR As DataRow In Rows(oDS, "xRefs")
            Dim oRow As New DORVODOR_Manifest_xRefs_Row
            ReadRow(oDR, oRow)
            xRefs.Add(oRow)
        Next
        oDS.Dispose()
    End Sub

    ''' <summary>
    ''' Writes the simple properties of oSource as one row of the table, as text.
    ''' </summary>
    Private Shared Sub AddRow(ByVal oDS As DataSet, ByVal sTable As String, ByVal oSource As Object)
        If Not oDS.Tables.Contains(sTable) Then oDS.Tables.Add(sTable)
        Dim oTable As DataTable = oDS.Tables(sTable)
        Dim oDR As DataRow

        For Each oProperty As Reflection.PropertyInfo In oSource.GetType.GetProperties
            ' Columns are added only for writable, non-indexed properties, and only once per
            ' table. All rows of a table therefore share the columns of the first object written.
            If oProperty.CanWrite AndAlso oProperty.GetIndexParameters.Length = 0 AndAlso Not oTable.Columns.Contains(oProperty.Name) Then
                oTable.Columns.Add(oProperty.Name, GetType(String))
            End If
        Next
        oDR = oTable.NewRow
        For Each oColumn As DataColumn In oTable.Columns
            ' Each value is stored as text. For example, an Integer property holding 42 becomes
            ' "42".
            oDR(oColumn) = CStr(oSource.GetType.GetProperty(oColumn.ColumnName).GetValue(oSource, Nothing))
        Next
        oTable.Rows.Add(oDR)
    End Sub

    Private Shared Sub ReadRow(ByVal oDR As DataRow, ByVal oTarget As Object)
        For Each oColumn As DataColumn In oDR.Table.Columns
            Dim oProperty As Reflection.PropertyInfo = oTarget.GetType.GetProperty(oColumn.ColumnName)
            ' Columns with no matching writable property are ignored. Empty (DBNull) cells leave
            ' the property at the value the new or cleared object already has.
            If oProperty IsNot Nothing AndAlso oProperty.CanWrite AndAlso Not IsDBNull(oDR(oColumn)) Then
                ' Text is converted back to the property's own type, so "42" returns as the
                ' Integer 42.
                oProperty.SetValue(oTarget, Convert.ChangeType(oDR(oColumn), oProperty.PropertyType), Nothing)
            End If
        Next
    End Sub

    Private Shared Function Rows(ByVal oDS As DataSet, ByVal sTable As String) As DataRowCollection
        ' Adding an empty table when the name is absent lets LoadManifestXML loop over every part
        ' without checking whether it exists.
        If Not oDS.Tables.Contains(sTable) Then oDS.Tables.Add(sTable)
        Return oDS.Tables(sTable).Rows
    End Function

End Class
#End Region
