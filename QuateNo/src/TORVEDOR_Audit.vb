Imports PelnoRa
Imports PelnoRa.DORVODOR_Proxy_Constants

''' <summary>
''' Describes the design in Tables for the document server. PopulateManifestHeader fills a check-in
''' manifest's header: the format's display name and type, and the item and format attributes
''' (name, number, version, revision, contact, dates, application, comments, transaction).
''' </summary>
Public Class TORVEDOR_Audit
    ''' <summary>
    ''' Owning TORVEDOR_AutoCAD, set in its constructor; PopulateManifestHeader reads the loaded
    ''' design and settings through it, so it must be set before any call.
    ''' </summary>
    Private oParent As TORVEDOR_AutoCAD

    Friend Property Parent() As TORVEDOR_AutoCAD
        Get
            Return oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            oParent = Value
        End Set
    End Property

    Public Sub PopulateManifestHeader(ByVal oManifest As DORVODOR_Manifest)
        ' Reads whichever design is currently loaded in Tables; CheckIn saves the design and sets
        ' the manifest's ParentInfo before calling here, so the header matches what is uploaded.
        Dim oDesign As TORVEDOR_TablesDesignsRow = Parent.Tables.Design
        oManifest.AddFormat.DisplayName = oDesign.Design_Name
        oManifest.AddFormat.FormatType = oDesign.Design_Type
        ' The attribute list is cleared first so each call rebuilds it rather than adding to rows
        ' from an earlier population.
        oManifest.Attributes.ClearAll()
        AddAttribute(oManifest, Item_Attrib_ItemName, "Name", oDesign.Design_Name)
        AddAttribute(oManifest, Item_Attrib_ItemNumber, "Number", oDesign.Design_Number)
        AddAttribute(oManifest, Item_Attrib_Version, "Version", oDesign.Design_Version)
        AddAttribute(oManifest, Item_Attrib_Revision, "Revision", oDesign.Design_Revision)
        ' Design_Version is written twice, once as the item Version and once as the format's
        ' Design Version, so both carry the same value.
        AddAttribute(oManifest, Format_Attrib_DesignVersion, "Design Version", oDesign.Design_Version)
        AddAttribute(oManifest, Format_Attrib_DesignSource, "Design Source", oDesign.Design_Source)
        AddAttribute(oManifest, Format_Attrib_DesignType, "Design Type", oDesign.Design_Type)
        AddAttribute(oManifest, Format_Attrib_DesignContact, "Design Contact", oDesign.Design_Contact)
        AddAttribute(oManifest, Format_Attrib_DesignComments, "Design Comments", oDesign.Design_Comments)
        ' Dates go out as their ToString text, not in a fixed format.
        AddAttribute(oManifest, Format_Attrib_EstimatedCompletionDate, "Estimated Completion Date", oDesign.Estimated_Completion_Date.ToString)
        AddAttribute(oManifest, Format_Attrib_RevisedBy, "Revised By", oDesign.Revised_By)
        AddAttribute(oManifest, Format_Attrib_RevisedDate, "Revised Date", oDesign.Revised_Date.ToString)
        AddAttribute(oManifest, Format_Attrib_ApprovedBy, "Approved By", oDesign.Approved_By)
        AddAttribute(oManifest, Format_Attrib_ApprovedDate, "Approved Date", oDesign.Approved_Date.ToString)
        ' Name and version are joined with one space, e.g. "App" and "3.1" give "App 3.1"; both
        ' empty still gives a single space.
        AddAttribute(oManifest, Format_Attrib_DesignApplication, "Design Application", oDesign.Application_Name & " " & oDesign.Application_Version)
        AddAttribute(oManifest, Format_Attrib_ApplicationComments, "Application Comments", oDesign.Application_Comments)
        ' The transaction user, time and server URL come from the settings and the clock at call
        ' time, not from the design.
        AddAttribute(oManifest, Format_Attrib_TransactionUser, "Transaction User", Parent.Settings.Core.UserName)
        AddAttribute(oManifest, Format_Attrib_TransactionDate, "Transaction Date", Now.ToString)
        AddAttribute(oManifest, Format_Attrib_DORVODORServer, "DORVODOR Server", Parent.Settings.Core.DORVODOR_URL)
    End Sub

    ''' <summary>
    ''' Adds one row per call with the given ID, display name and value, in call order.
    ''' </summary>
    Private Sub AddAttribute(ByVal oManifest As DORVODOR_Manifest, ByVal sID As String, ByVal sDisplayName As String, ByVal sValue As String)
        Dim oRow As New DORVODOR_Manifest_Attributes_Row
        oRow.ID = sID
        oRow.DisplayName = sDisplayName
        oRow.Value = sValue
        oManifest.Attributes.Add(oRow)
    End Sub
End Class
