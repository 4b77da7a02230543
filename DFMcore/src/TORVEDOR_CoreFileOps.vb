Imports PelnoRa
Public MustInherit Class TORVEDOR_CoreFileOps
#Region " TORVEDOR Exception Handling Code - Do not edit "
	Protected DFMex As New TORVEDOR_Exception()
#End Region


#Region " Get function library instances "
	Protected Functions As New TORVEDOR_Functions()
	Protected DB As New TORVEDOR_Functions_DB()

#End Region
#Region " Properties "




    Private oParentSettingsCore As TORVEDOR_CoreSettings
    Private oParentTablesDesignIndex As TORVEDOR_TablesDesignIndex

    Protected Property ParentSettingsCore() As TORVEDOR_CoreSettings
        Get
            Return oParentSettingsCore
        End Get
        Set(ByVal value As TORVEDOR_CoreSettings)
            oParentSettingsCore = value
        End Set
    End Property

    Protected Property ParentTablesDesignIndex() As TORVEDOR_TablesDesignIndex
        Get
            Return oParentTablesDesignIndex
        End Get
        Set(ByVal value As TORVEDOR_TablesDesignIndex)
            oParentTablesDesignIndex = value
        End Set
    End Property

    Protected sKey As String = ""





    Public ReadOnly Property DesignSpacePath() As String
        Get
            Return ParentSettingsCore.DesignSpacePath
        End Get
    End Property

#End Region
    Private sSetting_XML_Path As String = ""

    Friend sIncompatibleXmlVersionOld As String = "2.1"
    Friend sCurrentXmlVersion As String = "2.4"
    Friend sIncompatibleXmlVersionNew As String = "3.0"

#Region "Constructor"
	Public Sub New()
		MyBase.New

        Dim sTORVEDOR_Path As String = System.AppDomain.CurrentDomain.BaseDirectory, sDefaultPath As String = System.IO.Path.GetFullPath("C:\TORVEDOR Storage")

        If System.IO.File.Exists(System.IO.Path.Combine(sTORVEDOR_Path, "TORVEDOR.xml")) = True Then
            sSetting_XML_Path = sTORVEDOR_Path
        Else
            sSetting_XML_Path = sDefaultPath
        End If

	End Sub
#End Region

#Region "DesignIndex Data Set Composition Functions"
    Protected Sub SetDesignIndexSchemaXSD(ByRef oDS As System.Data.DataSet)

        oDS.CaseSensitive = False

        oDS.DataSetName = "TORVEDORDesignIndex"

        oDS.Tables.Add("Settings")
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("XMLVersion", System.Type.GetType("System.String")))


    End Sub

#End Region

#Region "Settings File Functions"

#Region "Load and Save DesignIndex.XML Settings File..."

    Public Sub LoadDesignIndexXML()

        Dim oDS As New System.Data.DataSet

        Dim oCurrentRow As System.Data.DataRow = Nothing

        Dim bIncompatibleXmlVersion As Boolean = False
        Dim bSettingsNeedReinitialize As Boolean = False
        Dim bReinitializeAsCurrentXmlVersion As Boolean = False

        Dim sError As String = ""

        Dim oException As System.Exception = Nothing
        Try

            If System.IO.File.Exists(DesignSpacePath & "\DesignIndex.xml") = False Then
                bSettingsNeedReinitialize = True
                bReinitializeAsCurrentXmlVersion = True
                Exit Try
            End If

            oDS.ReadXml(DesignSpacePath & "\DesignIndex.xml")

            ParentTablesDesignIndex.sXMLVersion = ""
            ParentTablesDesignIndex.Documents.ClearAll()
            ParentTablesDesignIndex.FolderTree.ClearAll()
            ParentTablesDesignIndex.FolderContents.ClearAll()
            ParentTablesDesignIndex.Links.ClearAll()
            ParentTablesDesignIndex.Synchronizations.ClearAll()


            If oDS.Tables.Contains("Settings") = True Then

                For Each oCurrentRow In oDS.Tables("Settings").Rows
                    ParentTablesDesignIndex.sXMLVersion = DB.GetStringFieldFromRow(oCurrentRow, "XMLVersion")
                Next
            Else
                bSettingsNeedReinitialize = True
            End If


            If bSettingsNeedReinitialize = False Then
                If Functions.VersionNumberForCompare(ParentTablesDesignIndex.sXMLVersion) <= Functions.VersionNumberForCompare(sIncompatibleXmlVersionOld) Then
                    bSettingsNeedReinitialize = True
                ElseIf Functions.VersionNumberForCompare(ParentTablesDesignIndex.sXMLVersion) >= Functions.VersionNumberForCompare(sIncompatibleXmlVersionNew) Then
                    bSettingsNeedReinitialize = True
                End If
            End If

            If bSettingsNeedReinitialize = True Then
                bIncompatibleXmlVersion = True
                sError = "TORVEDOR_071, Can not load DesignIndex.  Incompatible version detected."
                Exit Try
            End If

            If oDS.Tables.Contains("Documents") = True Then

                For Each oCurrentRow In oDS.Tables("Documents").Rows
                    ParentTablesDesignIndex.Documents.Add(ParentTablesDesignIndex.Documents.GetClassFromDataRow(oCurrentRow))
                Next
                oCurrentRow = Nothing
            End If

            If oDS.Tables.Contains("FolderTree") = True Then

                For Each oCurrentRow In oDS.Tables("FolderTree").Rows
                    ParentTablesDesignIndex.FolderTree.Add(ParentTablesDesignIndex.FolderTree.GetClassFromDataRow(oCurrentRow))
                Next
            End If

            If oDS.Tables.Contains("FolderContents") = True Then

                For Each oCurrentRow In oDS.Tables("FolderContents").Rows
                    ParentTablesDesignIndex.FolderContents.Add(ParentTablesDesignIndex.FolderContents.GetClassFromDataRow(oCurrentRow))
                Next
            End If

            If oDS.Tables.Contains("Links") = True Then

                For Each oCurrentRow In oDS.Tables("Links").Rows
                    ParentTablesDesignIndex.Links.Add(ParentTablesDesignIndex.Links.GetClassFromDataRow(oCurrentRow))
                Next
            End If


            If oDS.Tables.Contains("Synchronizations") = True Then

                For Each oCurrentRow In oDS.Tables("Synchronizations").Rows
                    ParentTablesDesignIndex.Synchronizations.Add(ParentTablesDesignIndex.Synchronizations.GetClassFromDataRow(oCurrentRow))
                Next
            End If

        Catch exc As System.Exception

            sError = exc.Message
            oException = exc

        Finally

            If bSettingsNeedReinitialize = True Then

                If bReinitializeAsCurrentXmlVersion = True Then
                    ParentTablesDesignIndex.sXMLVersion = sCurrentXmlVersion
                Else
                    ParentTablesDesignIndex.sXMLVersion = ""
                End If

                ParentTablesDesignIndex.Documents.ClearAll()
                ParentTablesDesignIndex.FolderTree.ClearAll()
                ParentTablesDesignIndex.FolderContents.ClearAll()
                ParentTablesDesignIndex.Links.ClearAll()
                ParentTablesDesignIndex.Synchronizations.ClearAll()


            End If

            oCurrentRow = Nothing
            oDS.Dispose()
            GC.Collect()

        End Try


        If sError <> "" Then

            If IsNothing(oException) Then
                DFMex.ThrowEx(New System.Exception("TORVEDOR_076, Can not load DesignIndex." & vbCrLf &
                                                    sError & vbCrLf))
            Else
                DFMex.ThrowEx(New System.Exception("TORVEDOR_076, Can not load DesignIndex." & vbCrLf &
                                                    sError & vbCrLf,
                                                    oException))
            End If


        End If

    End Sub

    Public Sub SaveDesignIndexXML()

        Dim oDS As New System.Data.DataSet
        Dim oCurrentRow As System.Data.DataRow = Nothing

        SetDesignIndexSchemaXSD(oDS)

        oDS.Tables.Add(ParentTablesDesignIndex.Documents.DataTable.Copy)
        oDS.Tables.Add(ParentTablesDesignIndex.FolderTree.DataTable.Copy)
        oDS.Tables.Add(ParentTablesDesignIndex.FolderContents.DataTable.Copy)
        oDS.Tables.Add(ParentTablesDesignIndex.Links.DataTable.Copy)
        oDS.Tables.Add(ParentTablesDesignIndex.Synchronizations.DataTable.Copy)

        oCurrentRow = oDS.Tables("Settings").NewRow

        oCurrentRow.Item("XMLVersion") = sCurrentXmlVersion

        oDS.Tables("Settings").Rows.Add(oCurrentRow)


        oCurrentRow = Nothing

        If System.IO.File.Exists(DesignSpacePath & "\DesignIndex.xml") Then
            System.IO.File.Delete(DesignSpacePath & "\DesignIndex.OLD")
            System.IO.File.Move(DesignSpacePath & "\DesignIndex.xml", DesignSpacePath & "\DesignIndex.OLD")
        End If

        If System.IO.Directory.Exists(DesignSpacePath) = False Then
            System.IO.Directory.CreateDirectory(DesignSpacePath)
        End If


        oDS.WriteXml(DesignSpacePath & "\DesignIndex.xml", System.Data.XmlWriteMode.WriteSchema)

        oCurrentRow = Nothing
        oDS.Dispose()
        GC.Collect()


    End Sub

#End Region

#Region "TORVEDOR Settings Data Set Composition Functions"
    Protected Sub SetSettingsSchemaXSD(ByRef oDS As System.Data.DataSet)

        oDS.CaseSensitive = False

        oDS.DataSetName = "TORVEDORSettings"

        oDS.Tables.Add("Settings")

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("Design_Space_Path", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("DORVODOR_Display_Name", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("DORVODOR_URL", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("LANLAREL_ID", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("LANLAREL_Display_Name", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("MachineName", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("Network_User_Name", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("User_Name", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("User_Password", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("Timeout", System.Type.GetType("System.Int32")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("PacketSize", System.Type.GetType("System.Int32")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("TransportFormat", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("ProxyPassword", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("ProxyPort", System.Type.GetType("System.Int32")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("ProxyURL", System.Type.GetType("System.String")))
        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("ProxyUserName", System.Type.GetType("System.String")))

        oDS.Tables("Settings").Columns.Add(New System.Data.DataColumn("XMLVersion", System.Type.GetType("System.String")))

        oDS.Tables.Add("DORVODOR_Servers")


        oDS.Tables("DORVODOR_Servers").Columns.Add(New System.Data.DataColumn("Display_Name", System.Type.GetType("System.String")))
        oDS.Tables("DORVODOR_Servers").Columns.Add(New System.Data.DataColumn("DORVODOR_ID", System.Type.GetType("System.String")))
        oDS.Tables("DORVODOR_Servers").Columns.Add(New System.Data.DataColumn("DORVODOR_URL", System.Type.GetType("System.String")))

        oDS.Tables("DORVODOR_Servers").Columns.Add(New System.Data.DataColumn("UserName", System.Type.GetType("System.String")))
        oDS.Tables("DORVODOR_Servers").Columns.Add(New System.Data.DataColumn("UserPassword", System.Type.GetType("System.String")))

        Dim aKey(0) As System.Data.DataColumn
        aKey(0) = oDS.Tables("DORVODOR_Servers").Columns(0)
        oDS.Tables("DORVODOR_Servers").PrimaryKey = aKey

    End Sub

#End Region

#Region "Load and Save TORVEDOR.XML Settings File..."

    Public Sub LoadSettingsXML()


        Dim oDS As New System.Data.DataSet

        Dim oCurrentRow As System.Data.DataRow
        Dim oCurrentDORVODORRow As New DORVODOR_Servers_Row

        Dim sError As String = ""

        Dim oException As System.Exception = Nothing
        Try

            If System.IO.File.Exists(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.xml")) = False Then
                ParentSettingsCore.DesignSpacePath = System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\DesignSpace"
                Me.SaveSettingsXML()
            End If

            oDS.ReadXml(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.xml"))


            ParentSettingsCore.ClearAll()

            For Each oCurrentRow In oDS.Tables("Settings").Rows

                ParentSettingsCore.DesignSpacePath = DB.GetStringFieldFromRow(oCurrentRow, "Design_Space_Path")
                ParentSettingsCore.DORVODOR_Display_Name = DB.GetStringFieldFromRow(oCurrentRow, "DORVODOR_Display_Name")
                ParentSettingsCore.DORVODOR_URL = DB.GetStringFieldFromRow(oCurrentRow, "DORVODOR_URL")

                ParentSettingsCore.LANLAREL_ID = DB.GetStringFieldFromRow(oCurrentRow, "LANLAREL_ID")
                ParentSettingsCore.LANLAREL_Display_Name = DB.GetStringFieldFromRow(oCurrentRow, "LANLAREL_Display_Name")

                ParentSettingsCore.UserName = DB.GetStringFieldFromRow(oCurrentRow, "User_Name")
                ParentSettingsCore.UserPassword = DB.GetStringFieldFromRow(oCurrentRow, "User_Password")
                ParentSettingsCore.Timeout = DB.GetIntegerFieldFromRow(oCurrentRow, "Timeout")
                ParentSettingsCore.PacketSize = DB.GetIntegerFieldFromRow(oCurrentRow, "PacketSize")
                ParentSettingsCore.TransportFormat = DB.GetStringFieldFromRow(oCurrentRow, "TransportFormat")

                ParentSettingsCore.ProxySettings.Password = DB.GetStringFieldFromRow(oCurrentRow, "ProxyPassword")
                ParentSettingsCore.ProxySettings.Port = DB.GetIntegerFieldFromRow(oCurrentRow, "ProxyPort")
                ParentSettingsCore.ProxySettings.URL = DB.GetStringFieldFromRow(oCurrentRow, "ProxyURL")
                ParentSettingsCore.ProxySettings.UserName = DB.GetStringFieldFromRow(oCurrentRow, "ProxyUserName")

                ParentSettingsCore.XMLVersion = DB.GetStringFieldFromRow(oCurrentRow, "XMLVersion")

                If ParentSettingsCore.XMLVersion <> "" Then
                    If ParentSettingsCore.UserPassword <> "" Then ParentSettingsCore.UserPassword = Functions.DecryptText(ParentSettingsCore.UserPassword, sKey)
                End If
                If ParentSettingsCore.ProxySettings.Password <> "" Then ParentSettingsCore.ProxySettings.Password = Functions.DecryptText(ParentSettingsCore.ProxySettings.Password, sKey)


            Next

            ParentSettingsCore.DORVODOR_Servers.ClearAll()

            For Each oCurrentRow In oDS.Tables("DORVODOR_Servers").Rows

                oCurrentDORVODORRow = New DORVODOR_Servers_Row

                oCurrentDORVODORRow.Display_Name = DB.GetStringFieldFromRow(oCurrentRow, "Display_Name")
                oCurrentDORVODORRow.DORVODOR_ID = DB.GetStringFieldFromRow(oCurrentRow, "DORVODOR_ID")
                oCurrentDORVODORRow.DORVODOR_URL = DB.GetStringFieldFromRow(oCurrentRow, "DORVODOR_URL")
                oCurrentDORVODORRow.UserName = DB.GetStringFieldFromRow(oCurrentRow, "UserName")
                oCurrentDORVODORRow.UserPassword = DB.GetStringFieldFromRow(oCurrentRow, "UserPassword")

                If ParentSettingsCore.XMLVersion <> "" Then
                    oCurrentDORVODORRow.UserPassword = Functions.DecryptText(oCurrentDORVODORRow.UserPassword, sKey)
                End If


                ParentSettingsCore.DORVODOR_Servers.Add(oCurrentDORVODORRow)

                oCurrentDORVODORRow = Nothing

            Next

            oCurrentRow = Nothing

            If ParentSettingsCore.DesignSpacePath = "" Then ParentSettingsCore.DesignSpacePath = System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\DesignSpace"

        Catch exc As System.Exception

            sError = exc.Message
            oException = exc

        Finally

            oCurrentRow = Nothing
            oDS.Dispose()
            GC.Collect()

        End Try


        If sError <> "" Then

            If IsNothing(oException) Then
                DFMex.ThrowEx(New System.Exception("TORVEDOR_087, Can not load TORVEDOR Settings.  Incompatible version detected." & vbCrLf &
                                                    sError & vbCrLf))
            Else
                DFMex.ThrowEx(New System.Exception("TORVEDOR_087, Can not load TORVEDOR Settings.  Incompatible version detected." & vbCrLf &
                                                    sError & vbCrLf,
                                                    oException))
            End If


        End If

    End Sub


    Public Sub SaveSettingsXML()


        Dim oDS As New System.Data.DataSet

        Dim oCurrentRow As System.Data.DataRow
        Dim oCurrentDORVODORRow As DataRow, iCount As Integer

        SetSettingsSchemaXSD(oDS)

        oCurrentRow = oDS.Tables("Settings").NewRow
        oCurrentRow.Item("Design_Space_Path") = ParentSettingsCore.DesignSpacePath
        oCurrentRow.Item("DORVODOR_Display_Name") = ParentSettingsCore.DORVODOR_Display_Name
        oCurrentRow.Item("DORVODOR_URL") = ParentSettingsCore.DORVODOR_URL
        oCurrentRow.Item("LANLAREL_ID") = ParentSettingsCore.LANLAREL_ID
        oCurrentRow.Item("LANLAREL_Display_Name") = ParentSettingsCore.LANLAREL_Display_Name
        oCurrentRow.Item("MachineName") = ParentSettingsCore.MachineName
        oCurrentRow.Item("Network_User_Name") = ParentSettingsCore.NetworkUserName
        oCurrentRow.Item("User_Name") = ParentSettingsCore.UserName

        oCurrentRow.Item("User_Password") = Functions.EncryptText(ParentSettingsCore.UserPassword, sKey)

        oCurrentRow.Item("Timeout") = ParentSettingsCore.Timeout
        oCurrentRow.Item("PacketSize") = ParentSettingsCore.PacketSize
        oCurrentRow.Item("TransportFormat") = ParentSettingsCore.TransportFormat

        oCurrentRow.Item("ProxyPassword") = Functions.EncryptText(ParentSettingsCore.ProxySettings.Password, sKey)
        oCurrentRow.Item("ProxyPort") = ParentSettingsCore.ProxySettings.Port
        oCurrentRow.Item("ProxyURL") = ParentSettingsCore.ProxySettings.URL
        oCurrentRow.Item("ProxyUserName") = ParentSettingsCore.ProxySettings.UserName
        oCurrentRow.Item("XMLVersion") = "2.2.1401"

        oDS.Tables("Settings").Rows.Add(oCurrentRow)

        oCurrentRow = Nothing

        For iCount = 1 To ParentSettingsCore.DORVODOR_Servers.Count
            oCurrentDORVODORRow = oDS.Tables("DORVODOR_Servers").NewRow
            oCurrentDORVODORRow.Item("Display_Name") = ParentSettingsCore.DORVODOR_Servers.Row(iCount).Display_Name
            oCurrentDORVODORRow.Item("DORVODOR_ID") = ParentSettingsCore.DORVODOR_Servers.Row(iCount).DORVODOR_ID
            oCurrentDORVODORRow.Item("DORVODOR_URL") = ParentSettingsCore.DORVODOR_Servers.Row(iCount).DORVODOR_URL
            oCurrentDORVODORRow.Item("UserName") = ParentSettingsCore.DORVODOR_Servers.Row(iCount).UserName
            oCurrentDORVODORRow.Item("UserPassword") = Functions.EncryptText(ParentSettingsCore.DORVODOR_Servers.Row(iCount).UserPassword, sKey)

            oDS.Tables("DORVODOR_Servers").Rows.Add(oCurrentDORVODORRow)
            oCurrentDORVODORRow = Nothing
        Next

        oCurrentDORVODORRow = Nothing

        oCurrentRow = Nothing

        If System.IO.Directory.Exists(sSetting_XML_Path) = False Then
            System.IO.Directory.CreateDirectory(sSetting_XML_Path)
        End If


        If System.IO.File.Exists(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.xml")) Then
            System.IO.File.Delete(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.OLD"))
            System.IO.File.Move(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.xml"), System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.OLD"))
        End If

        oDS.WriteXml(System.IO.Path.Combine(sSetting_XML_Path, "TORVEDOR.xml"), System.Data.XmlWriteMode.WriteSchema)

        oDS.Dispose()
        GC.Collect()

    End Sub


#End Region


#End Region

End Class
