Option Explicit On
Option Strict On

Imports DFMcore
Imports PelnoRa

''' <summary>
''' Reads and writes two XML files through ADO.NET DataSets. The per-design Design.xml is mapped to
''' and from the tables held by Parent. The shared defaults file is mapped to and from
''' Parent.Settings.Defaults. Each Save builds a fresh DataSet from an explicit schema, renames any
''' existing file to a .OLD backup and writes the new file with its schema inline. Each Load reads
''' that file back, clears the matching in-memory objects and refills them. Parent must be assigned
''' before any Load or Save call, because every one of them reaches through Me.Parent.
''' </summary>
Public Class TORVEDOR_FileOps
    Inherits TORVEDOR_CoreFileOps

#Region " *** Declarations *** "

    ''' <summary>
    ''' Backing field for Parent. It stays Nothing until the Parent setter runs, so any Load or Save
    ''' call made before that point fails on its first Me.Parent access.
    ''' </summary>
    Private oParent As TORVEDOR_AutoCAD

    ''' <summary>
    ''' Write-only: the value goes straight into the inherited sKey member, and this class offers no
    ''' way to read it back.
    ''' </summary>
    Friend WriteOnly Property Key() As String
        Set(ByVal Value As String)
            Me.sKey = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' The setter does more than store the reference: it also hands two of the parent's objects to
    ''' the inherited base-class members. The value must therefore be a non-Nothing parent whose
    ''' Settings and Tables already exist; assigning Nothing fails on the next line's
    ''' Me.Parent.Settings access.
    ''' </summary>
    Friend Property Parent() As TORVEDOR_AutoCAD
        Get
            Return Me.oParent
        End Get
        Set(ByVal Value As TORVEDOR_AutoCAD)
            ' The field must be assigned first, because the next two lines read back through the
            ' Parent getter, which returns this field.
            Me.oParent = Value
            ' Gives the base class the parent's core settings at the moment Parent is assigned.
            Me.ParentSettingsCore = Me.Parent.Settings.Core
            ' Gives the base class the parent's design index table, read at the same moment as the
            ' settings above.
            Me.ParentTablesDesignIndex = Me.Parent.Tables.DesignIndex
        End Set
    End Property

#Region " *** DESIGN.XML *** "

    ''' <summary>
    ''' Builds the full typed schema for Design.xml in the supplied DataSet: seven tables, their
    ''' column types and their primary keys. SaveDesignXML calls it on an empty DataSet before
    ''' filling rows. The column names here must match the names used by both SaveDesignXML and
    ''' LoadDesignXML, because rows are read and written purely by column name.
    ''' </summary>
    Private Sub SetDesignSchemaXSD(ByRef oDS As DataSet)

        ' To modify the DataType property, you must DELETE & RECREATE the column.

        With oDS

            ' With case-insensitive comparison, primary-key uniqueness ignores case. For example,
            ' Design_ID values "D1" and "d1" count as the same key, so adding both to one keyed
            ' table raises a ConstraintException.
            .CaseSensitive = False
            ' WriteXml uses the DataSet name as the root element of the written file, so a file
            ' written here opens with that element.
            .DataSetName = "TORVEDORDesign"

            ' The Design table is meant to hold one row describing the whole design. SaveDesignXML
            ' adds exactly one row to it, and LoadDesignXML copies its fields into
            ' Parent.Tables.Design and its sub-objects.
            .Tables.Add("Design")
            .Tables("Design").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Source", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Number", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Revision", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Version", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Type", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Status", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Previous_Version_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Previous_Version_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Next_Version_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Source_Item_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Revised_By", Type.GetType("System.String")))
            ' Typed DateTime column, so the value assigned on save must be a date (or convertible
            ' to one), not free text.
            .Tables("Design").Columns.Add(New DataColumn("Revised_Date", Type.GetType("System.DateTime")))
            .Tables("Design").Columns.Add(New DataColumn("Approved_By", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Approved_Date", Type.GetType("System.DateTime")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Contact", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Design_Comments", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Application_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Application_Version", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Application_Comments", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Estimated_Completion_Date", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Thumbnail_FileName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("UnderChangeStatus", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Company_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Company_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("LANLAREL_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("LANLAREL_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Folder_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Folder_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Library_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Owner_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Owner_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Product_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Product_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Type_DisplayName", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Type_ID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Sheet_Area", Type.GetType("System.String")))
            ' Decimal sheet-area corners: bottom-left and top-right X/Y. The same four names are
            ' reused in the Sheets and Defaults tables and map to a SheetArea object in each case.
            .Tables("Design").Columns.Add(New DataColumn("Corner_Bottom_LeftX", Type.GetType("System.Decimal")))
            .Tables("Design").Columns.Add(New DataColumn("Corner_Bottom_LeftY", Type.GetType("System.Decimal")))
            .Tables("Design").Columns.Add(New DataColumn("Corner_Top_RightX", Type.GetType("System.Decimal")))
            .Tables("Design").Columns.Add(New DataColumn("Corner_Top_RightY", Type.GetType("System.Decimal")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            ' Boolean plot flags. The four families (printable/viewable × monochrome/colour) each
            ' carry a device, a style table and two flags, and the same block is repeated in the
            ' Sheets and Defaults tables.
            .Tables("Design").Columns.Add(New DataColumn("Printable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Printable_Color_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Viewable_Color_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Design").Columns.Add(New DataColumn("Font_FontMap_Project_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Font_FontMap_Project_GUID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("PlotConfiguration_PlotStyle_Project_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("PlotConfiguration_PlotStyle_Project_GUID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("DWG_Project_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("DWG_Project_GUID", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Images_OLE_Project_Name", Type.GetType("System.String")))
            .Tables("Design").Columns.Add(New DataColumn("Images_OLE_Project_GUID", Type.GetType("System.String")))
            ' Design_ID is column 0 because it was added first. Reordering the Add calls above
            ' would silently change which column becomes the key.
            Dim oDC(0) As DataColumn : oDC(0) = .Tables("Design").Columns(0)
            ' Setting a primary key also makes the column unique and non-null, so the single
            ' Design row must carry a Design_ID.
            .Tables("Design").PrimaryKey = oDC

            ' One row per root drawing file of the design. Root_File_ID is the value that Sheets
            ' and xRefs rows repeat to say which root file they belong to.
            .Tables.Add("RootFiles")
            .Tables("RootFiles").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("RootFiles").Columns.Add(New DataColumn("Root_File_ID", Type.GetType("System.String")))
            .Tables("RootFiles").Columns.Add(New DataColumn("Root_File_Path", Type.GetType("System.String")))
            .Tables("RootFiles").Columns.Add(New DataColumn("Root_File_Hash", Type.GetType("System.String")))
            .Tables("RootFiles").Columns.Add(New DataColumn("Plot_Style_Type", Type.GetType("System.String")))
            ' Composite key of Design_ID plus Root_File_ID. For example, ("D1","R1") and
            ' ("D1","R2") may coexist, but a second ("D1","R1") row is rejected when added.
            Dim oDCA(1) As DataColumn : oDCA(0) = .Tables("RootFiles").Columns(0) : oDCA(1) = .Tables("RootFiles").Columns(1)
            .Tables("RootFiles").PrimaryKey = oDCA

            ' One row per external reference, tied to its root file through Root_File_ID.
            .Tables.Add("xRefs")
            .Tables("xRefs").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("Root_File_ID", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("xRef_ID", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("DWG_Path", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("Handle", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("xRefProjectName", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("xRefProjectGUID", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("Sub_Type", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("Type", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("xRef_Path", Type.GetType("System.String")))
            .Tables("xRefs").Columns.Add(New DataColumn("xRef_Hash", Type.GetType("System.String")))
            ' Three-column key. The same xRef_ID may appear under two different root files, but
            ' not twice under the same one.
            Dim oDCB(2) As DataColumn : oDCB(0) = .Tables("xRefs").Columns(0) : oDCB(1) = .Tables("xRefs").Columns(1) : oDCB(2) = .Tables("xRefs").Columns(2)
            .Tables("xRefs").PrimaryKey = oDCB

            ' One row per sheet. Each sheet carries its own area and plot details, mirroring the
            ' design-level defaults in the Design table.
            .Tables.Add("Sheets")
            .Tables("Sheets").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Sheet_Number", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Root_File_ID", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Tab_ID", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Sheet_Description", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Plot_Scale", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Plot_Size_Name", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Plot_Width", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Plot_Height", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Sheet_Area", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Corner_Bottom_LeftX", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Corner_Bottom_LeftY", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Corner_Top_RightX", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Corner_Top_RightY", Type.GetType("System.Decimal")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Printable_Color_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Sheets").Columns.Add(New DataColumn("Viewable_Color_MakeDefault", Type.GetType("System.Boolean")))
            ' Sheets are unique per design by Sheet_Number, compared without case because
            ' CaseSensitive is off.
            Dim oDCC(1) As DataColumn : oDCC(0) = .Tables("Sheets").Columns(0) : oDCC(1) = .Tables("Sheets").Columns(1)
            .Tables("Sheets").PrimaryKey = oDCC

            ' Records the application version and the two schema version strings that
            ' SaveDesignXML stamps into each file.
            .Tables.Add("Versions")
            .Tables("Versions").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("Versions").Columns.Add(New DataColumn("TORVEDOR_Version", Type.GetType("System.String")))
            .Tables("Versions").Columns.Add(New DataColumn("DesignIndex_Schema_Version", Type.GetType("System.String")))
            .Tables("Versions").Columns.Add(New DataColumn("Design_Schema_Version", Type.GetType("System.String")))
            ' Keyed on Design_ID alone, so the table can hold only one version row per design.
            Dim oDCD(0) As DataColumn : oDCD(0) = .Tables("Versions").Columns(0)
            .Tables("Versions").PrimaryKey = oDCD

            ' Maps an attribute in a named block to the two attribute names stored in the other
            ' columns.
            .Tables.Add("AttributeMap")
            .Tables("AttributeMap").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("AttributeMap").Columns.Add(New DataColumn("Acad_Attribute", Type.GetType("System.String")))
            .Tables("AttributeMap").Columns.Add(New DataColumn("Acad_Block_Name", Type.GetType("System.String")))
            .Tables("AttributeMap").Columns.Add(New DataColumn("LANLAREL_Attribute", Type.GetType("System.String")))
            .Tables("AttributeMap").Columns.Add(New DataColumn("TORVEDOR_Attribute", Type.GetType("System.String")))
            ' The key is the design, the attribute and the block name together. The same attribute
            ' name can be mapped separately in different blocks.
            Dim oDCE(2) As DataColumn : oDCE(0) = .Tables("AttributeMap").Columns(0) : oDCE(1) = .Tables("AttributeMap").Columns(1) : oDCE(2) = .Tables("AttributeMap").Columns(2)
            .Tables("AttributeMap").PrimaryKey = oDCE

            ' Blocks has no primary key, so repeated block names are all written and all read
            ' back.
            .Tables.Add("Blocks")
            .Tables("Blocks").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("Blocks").Columns.Add(New DataColumn("Block", Type.GetType("System.String")))

            ' Declared with a key on Design_ID plus FolderID. Neither save nor load in this class
            ' moves any rows in or out of it.
            .Tables.Add("ParentFolders")
            .Tables("ParentFolders").Columns.Add(New DataColumn("Design_ID", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("FolderID", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("FolderDisplayName", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("ChildFolderDisplayName", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("ChildFolderID", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("ParentFolderDisplayName", Type.GetType("System.String")))
            .Tables("ParentFolders").Columns.Add(New DataColumn("ParentFolderId", Type.GetType("System.String")))
            ' Composite key on Design_ID and FolderID, built the same way as the other two-column
            ' keys above.
            Dim oDCF(1) As DataColumn : oDCF(0) = .Tables("ParentFolders").Columns(0) : oDCF(1) = .Tables("ParentFolders").Columns(1)
            .Tables("ParentFolders").PrimaryKey = oDCF

        End With

    End Sub

    ''' <summary>
    ''' Replaces the parent's in-memory design data with the contents of Design.xml for the given
    ''' design. The file is read fully into a private DataSet. Each in-memory table is then cleared
    ''' and refilled from the matching DataSet table. A table absent from the file leaves its
    ''' in-memory counterpart empty rather than keeping old rows from an earlier design.
    ''' </summary>
    Public Sub LoadDesignXML(ByVal sDesignID As String)

        ' No schema is applied before reading; the table layout and types come from the inline
        ' schema that SaveDesignXML writes into the file.
        Dim oDS As New DataSet
        Dim oDR As DataRow

        Try
            ' *001* reads the entire file into the dataset, where it is then held in memory, so the dataset and XML are independant of each other.
            With oDS
                ' The file path is formed by plain concatenation of the design space path, the
                ' relative design path and \Design.xml. Any failure while reading, not only a
                ' missing file, lands in the Catch below.
                .ReadXml(Me.DesignSpacePath & Functions.RelativeDesignPath(sDesignID) & "\Design.xml")
            End With
        Catch ex As Exception
            ' *001* Catches the error if the file is not yet present.
            DFMex.ThrowEx(New Exception("TORVEDOR_026, Design.XML file not found", ex))
        End Try

        ' Cleared before the Contains check, so a file without a Design table still resets the
        ' design to its empty state.
        Me.Parent.Tables.Design.ClearAll()
        ' Tables are looked up by name, so each section is optional in the file. Every block below
        ' repeats this pattern of clear first, then fill only if the section is present.
        If oDS.Tables.Contains("Design") Then
            ' Every row writes to the same single Design object. If a file held two Design rows,
            ' the second row's values would overwrite the first; with the keyed schema there is
            ' normally only one.
            For Each oDR In oDS.Tables("Design").Rows
                ' Every field is read by column name through the DB helper methods, one helper per
                ' column type: string, date, decimal and boolean.
                Me.Parent.Tables.Design.Application_Comments = Me.DB.GetStringFieldFromRow(oDR, "Application_Comments")
                Me.Parent.Tables.Design.Application_Name = Me.DB.GetStringFieldFromRow(oDR, "Application_Name")
                Me.Parent.Tables.Design.Application_Version = Me.DB.GetStringFieldFromRow(oDR, "Application_Version")
                Me.Parent.Tables.Design.Approved_By = Me.DB.GetStringFieldFromRow(oDR, "Approved_By")
                ' Date columns go through the date helper so that the typed DateTime value from
                ' the file lands in the date property.
                Me.Parent.Tables.Design.Approved_Date = Me.DB.GetDateFieldFromRow(oDR, "Approved_Date")
                Me.Parent.Tables.Design.Estimated_Completion_Date = Me.DB.GetDateFieldFromRow(oDR, "Estimated_Completion_Date")
                Me.Parent.Tables.Design.Design_Comments = Me.DB.GetStringFieldFromRow(oDR, "Design_Comments")
                Me.Parent.Tables.Design.Design_ID = Me.DB.GetStringFieldFromRow(oDR, "Design_ID")
                Me.Parent.Tables.Design.Design_Source = Me.DB.GetStringFieldFromRow(oDR, "Design_Source")
                Me.Parent.Tables.Design.Design_Name = Me.DB.GetStringFieldFromRow(oDR, "Design_Name")
                Me.Parent.Tables.Design.Design_Number = Me.DB.GetStringFieldFromRow(oDR, "Design_Number")
                Me.Parent.Tables.Design.Design_Revision = Me.DB.GetStringFieldFromRow(oDR, "Design_Revision")
                Me.Parent.Tables.Design.Design_Version = Me.DB.GetStringFieldFromRow(oDR, "Design_Version")
                Me.Parent.Tables.Design.Design_Status = Me.DB.GetStringFieldFromRow(oDR, "Design_Status")
                Me.Parent.Tables.Design.Design_Type = Me.DB.GetStringFieldFromRow(oDR, "Design_Type")
                Me.Parent.Tables.Design.Previous_Version_ID = Me.DB.GetStringFieldFromRow(oDR, "Previous_Version_ID")
                Me.Parent.Tables.Design.Next_Version_ID = Me.DB.GetStringFieldFromRow(oDR, "Next_Version_ID")
                Me.Parent.Tables.Design.Source_Item_ID = Me.DB.GetStringFieldFromRow(oDR, "Source_Item_ID")
                Me.Parent.Tables.Design.Previous_Version_Name = Me.DB.GetStringFieldFromRow(oDR, "Previous_Version_Name")
                Me.Parent.Tables.Design.Design_Contact = Me.DB.GetStringFieldFromRow(oDR, "Design_Contact")
                Me.Parent.Tables.Design.Revised_By = Me.DB.GetStringFieldFromRow(oDR, "Revised_By")
                Me.Parent.Tables.Design.Revised_Date = Me.DB.GetDateFieldFromRow(oDR, "Revised_Date")
                Me.Parent.Tables.Design.Thumbnail_FileName = Me.DB.GetStringFieldFromRow(oDR, "Thumbnail_FileName")
                Me.Parent.Tables.Design.UnderChangeStatus = Me.DB.GetStringFieldFromRow(oDR, "UnderChangeStatus")

                ' The owning company, folder, library, owner, product and type, each as a display
                ' name and an ID, go into the ParentInfo sub-object.
                Me.Parent.Tables.Design.ParentInfo.Company_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "Company_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.Company_ID = Me.DB.GetStringFieldFromRow(oDR, "Company_ID")
                Me.Parent.Tables.Design.ParentInfo.LANLAREL_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "LANLAREL_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.LANLAREL_ID = Me.DB.GetStringFieldFromRow(oDR, "LANLAREL_ID")
                Me.Parent.Tables.Design.ParentInfo.Folder_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "Folder_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.Folder_ID = Me.DB.GetStringFieldFromRow(oDR, "Folder_ID")
                Me.Parent.Tables.Design.ParentInfo.Library_ID = Me.DB.GetStringFieldFromRow(oDR, "Library_ID")
                Me.Parent.Tables.Design.ParentInfo.Owner_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "Owner_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.Owner_ID = Me.DB.GetStringFieldFromRow(oDR, "Owner_ID")
                Me.Parent.Tables.Design.ParentInfo.Product_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "Product_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.Product_ID = Me.DB.GetStringFieldFromRow(oDR, "Product_ID")
                Me.Parent.Tables.Design.ParentInfo.Type_DisplayName = Me.DB.GetStringFieldFromRow(oDR, "Type_DisplayName")
                Me.Parent.Tables.Design.ParentInfo.Type_ID = Me.DB.GetStringFieldFromRow(oDR, "Type_ID")

                ' The design-level sheet area is copied into its own sub-object; each sheet
                ' carries a separate one, read in the Sheets loop.
                Me.Parent.Tables.Design.SheetArea.Sheet_Area = Me.DB.GetStringFieldFromRow(oDR, "Sheet_Area")
                Me.Parent.Tables.Design.SheetArea.Corner_Top_RightX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightX")
                Me.Parent.Tables.Design.SheetArea.Corner_Top_RightY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightY")
                Me.Parent.Tables.Design.SheetArea.Corner_Bottom_LeftX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftX")
                Me.Parent.Tables.Design.SheetArea.Corner_Bottom_LeftY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftY")

                ' The sixteen plot default fields, four per printable/viewable and
                ' colour/monochrome pair, fill the design's PlotDefaults object.
                Me.Parent.Tables.Design.PlotDefaults.Printable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_MakeDefault")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotDevice")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotStyleTable")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_UsePageSetup")

                Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_MakeDefault")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotDevice")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotStyleTable")
                Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_UsePageSetup")


                Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_MakeDefault")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotDevice")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotStyleTable")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_UsePageSetup")

                Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_MakeDefault")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotDevice")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotStyleTable")
                Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_UsePageSetup")

                ' The project name and GUID pairs for the four reference kinds fill xRefDefaults.
                ' Each file column name has underscores that the property name lacks, for example
                ' DWG_Project_Name → DWG_ProjectName.
                Me.Parent.Tables.Design.xRefDefaults.DWG_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "DWG_Project_Name")
                Me.Parent.Tables.Design.xRefDefaults.DWG_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "DWG_Project_GUID")

                Me.Parent.Tables.Design.xRefDefaults.Font_FontMap_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "Font_FontMap_Project_Name")
                Me.Parent.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "Font_FontMap_Project_GUID")

                Me.Parent.Tables.Design.xRefDefaults.Images_OLE_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "Images_OLE_Project_Name")
                Me.Parent.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "Images_OLE_Project_GUID")

                Me.Parent.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "PlotConfiguration_PlotStyle_Project_Name")
                Me.Parent.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "PlotConfiguration_PlotStyle_Project_GUID")

            Next
        End If

        ' Root files are rebuilt as new row objects, one per file row, rather than updated in
        ' place.
        Me.Parent.Tables.RootFiles.ClearAll()
        ' Declared outside the loop, but the loop creates a fresh instance for every row, so no
        ' two entries share an object.
        Dim oNewRootFile As QuateNo.TORVEDOR_TablesRootFilesRow
        If oDS.Tables.Contains("RootFiles") Then
            For Each oDR In oDS.Tables("RootFiles").Rows
                ' A new object per row keeps each entry independent; reusing one instance would
                ' leave every entry pointing at the last row read.
                oNewRootFile = New TORVEDOR_TablesRootFilesRow
                oNewRootFile.Root_File_Hash = Me.DB.GetStringFieldFromRow(oDR, "Root_File_Hash")
                oNewRootFile.Root_File_ID = Me.DB.GetStringFieldFromRow(oDR, "Root_File_ID")
                oNewRootFile.Root_File_Path = Me.DB.GetStringFieldFromRow(oDR, "Root_File_Path")
                oNewRootFile.Plot_Style_Type = Me.DB.GetStringFieldFromRow(oDR, "Plot_Style_Type")
                ' The collection keeps its own reference to the new object.
                Me.Parent.Tables.RootFiles.Add(oNewRootFile)
                ' Dropping the local reference does not affect the entry just added, because the
                ' collection still holds it.
                oNewRootFile = Nothing
            Next
        End If

        ' The xRefs clear call takes a string argument, unlike the other ClearAll calls here, and
        ' is passed an empty string.
        Me.Parent.Tables.xRefs.ClearAll("")
        Dim oNewxRef As QuateNo.TORVEDOR_TablesXrefsRow
        If oDS.Tables.Contains("xRefs") Then
            For Each oDR In oDS.Tables("xRefs").Rows
                ' Same pattern as root files: one new row object per xRef row, filled and then
                ' added.
                oNewxRef = New TORVEDOR_TablesXrefsRow
                oNewxRef.DWGpath = Me.DB.GetStringFieldFromRow(oDR, "DWG_Path")
                oNewxRef.Handle = Me.DB.GetStringFieldFromRow(oDR, "Handle")
                oNewxRef.xRefProjectName = Me.DB.GetStringFieldFromRow(oDR, "xRefProjectName")
                oNewxRef.xRefProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "xRefProjectGUID")
                ' Root_File_ID links this xRef to its root file, the same value found in the
                ' RootFiles table.
                oNewxRef.Root_File_ID = Me.DB.GetStringFieldFromRow(oDR, "Root_File_ID")
                oNewxRef.SubType = Me.DB.GetStringFieldFromRow(oDR, "Sub_Type")
                oNewxRef.Type = Me.DB.GetStringFieldFromRow(oDR, "Type")
                oNewxRef.xRef_Hash = Me.DB.GetStringFieldFromRow(oDR, "xRef_Hash")
                oNewxRef.xRef_ID = Me.DB.GetStringFieldFromRow(oDR, "xRef_ID")
                oNewxRef.xRef_Path = Me.DB.GetStringFieldFromRow(oDR, "xRef_Path")
                Me.Parent.Tables.xRefs.Add(oNewxRef)
                oNewxRef = Nothing
            Next
        End If

        ' Sheets are cleared and rebuilt like root files and xRefs.
        Me.Parent.Tables.Sheets.ClearAll()
        Dim oNewSheet As QuateNo.TORVEDOR_TablesSheetsRow
        If oDS.Tables.Contains("Sheets") Then
            For Each oDR In oDS.Tables("Sheets").Rows
                ' Each new sheet object comes with its own SheetArea and PlotDetails sub-objects,
                ' which the lines below fill.
                oNewSheet = New TORVEDOR_TablesSheetsRow
                oNewSheet.Plot_Height = Me.DB.GetDecimalFieldFromRow(oDR, "Plot_Height")
                oNewSheet.Plot_Scale = Me.DB.GetStringFieldFromRow(oDR, "Plot_Scale")
                oNewSheet.Plot_Size_Name = Me.DB.GetStringFieldFromRow(oDR, "Plot_Size_Name")
                oNewSheet.Plot_Width = Me.DB.GetDecimalFieldFromRow(oDR, "Plot_Width")
                oNewSheet.Root_File_ID = Me.DB.GetStringFieldFromRow(oDR, "Root_File_ID")
                oNewSheet.Sheet_Description = Me.DB.GetStringFieldFromRow(oDR, "Sheet_Description")
                oNewSheet.Sheet_Number = Me.DB.GetStringFieldFromRow(oDR, "Sheet_Number")
                oNewSheet.Tab_ID = Me.DB.GetStringFieldFromRow(oDR, "Tab_ID")
                ' Per-sheet area, read from the same four corner columns used at design level.
                oNewSheet.SheetArea.Sheet_Area = Me.DB.GetStringFieldFromRow(oDR, "Sheet_Area")
                oNewSheet.SheetArea.Corner_Top_RightX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightX")
                oNewSheet.SheetArea.Corner_Top_RightY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightY")
                oNewSheet.SheetArea.Corner_Bottom_LeftX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftX")
                oNewSheet.SheetArea.Corner_Bottom_LeftY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftY")

                ' Per-sheet plot details are filled into PlotDetails; the design-level values go
                ' into PlotDefaults instead.
                oNewSheet.PlotDetails.Printable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_MakeDefault")
                oNewSheet.PlotDetails.Printable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotDevice")
                oNewSheet.PlotDetails.Printable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotStyleTable")
                oNewSheet.PlotDetails.Printable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_UsePageSetup")

                oNewSheet.PlotDetails.Printable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_MakeDefault")
                oNewSheet.PlotDetails.Printable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotDevice")
                oNewSheet.PlotDetails.Printable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotStyleTable")
                oNewSheet.PlotDetails.Printable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_UsePageSetup")


                oNewSheet.PlotDetails.Viewable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_MakeDefault")
                oNewSheet.PlotDetails.Viewable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotDevice")
                oNewSheet.PlotDetails.Viewable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotStyleTable")
                oNewSheet.PlotDetails.Viewable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_UsePageSetup")

                oNewSheet.PlotDetails.Viewable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_MakeDefault")
                oNewSheet.PlotDetails.Viewable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotDevice")
                oNewSheet.PlotDetails.Viewable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotStyleTable")
                oNewSheet.PlotDetails.Viewable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_UsePageSetup")

                ' Sheets are added in file order. Because SaveDesignXML writes them in collection
                ' order from 1 to Count, the order survives a save and load round trip.
                Me.Parent.Tables.Sheets.Add(oNewSheet)
                oNewSheet = Nothing
            Next
        End If

        ' Attribute map entries are rebuilt one new object per row.
        Me.Parent.Tables.AttributeMap.ClearAll()
        Dim oNewAttMap As QuateNo.TORVEDOR_TablesAttributeMapRow
        If oDS.Tables.Contains("AttributeMap") Then
            For Each oDR In oDS.Tables("AttributeMap").Rows
                oNewAttMap = New TORVEDOR_TablesAttributeMapRow
                oNewAttMap.Acad_Attribute = Me.DB.GetStringFieldFromRow(oDR, "Acad_Attribute")
                oNewAttMap.Acad_Block_Name = Me.DB.GetStringFieldFromRow(oDR, "Acad_Block_Name")
                oNewAttMap.TORVEDOR_Attribute = Me.DB.GetStringFieldFromRow(oDR, "TORVEDOR_Attribute")
                oNewAttMap.LANLAREL_Attribute = Me.DB.GetStringFieldFromRow(oDR, "LANLAREL_Attribute")
                Me.Parent.Tables.AttributeMap.Add(oNewAttMap)
                oNewAttMap = Nothing
            Next
        End If

        ' Block names belong to the Design object rather than Parent.Tables, so they are cleared
        ' through Design.AttributeBlocks.
        Me.Parent.Tables.Design.AttributeBlocks.ClearAll()
        If oDS.Tables.Contains("Blocks") Then
            If oDS.Tables.Contains("Blocks") Then
                For Each oDR In oDS.Tables("Blocks").Rows
                    ' Only the block name is kept; the row's Design_ID column is not read back.
                    Me.Parent.Tables.Design.AttributeBlocks.Add(Me.DB.GetStringFieldFromRow(oDR, "Block"))
                Next
            End If
        End If

        ' The Versions section is read as a single set of values, like the Design row.
        Me.Parent.Tables.Versions.ClearAll()
        If oDS.Tables.Contains("Versions") Then
            ' Each row overwrites the same three properties, so only the last row's values remain.
            ' The Design_ID key keeps this to one row per design.
            For Each oDR In oDS.Tables("Versions").Rows
                Me.Parent.Tables.Versions.Design_Schema_Version = Me.DB.GetStringFieldFromRow(oDR, "Design_Schema_Version")
                Me.Parent.Tables.Versions.DesignIndex_Schema_Version = Me.DB.GetStringFieldFromRow(oDR, "DesignIndex_Schema_Version")
                Me.Parent.Tables.Versions.TORVEDOR_Version = Me.DB.GetStringFieldFromRow(oDR, "TORVEDOR_Version")
            Next
        End If

        ' Releases the row reference and disposes the DataSet. By this point every needed value is
        ' held in Parent's objects, so nothing depends on the DataSet any more.
        oDR = Nothing
        If Not IsNothing(oDS) Then oDS.Dispose()
        ' Forces a full garbage collection right after the DataSet is released; this runs on every
        ' load.
        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Writes Parent's in-memory design to Design.xml under the design's folder. Every row is first
    ''' built into a fresh, fully keyed DataSet, and the disk is touched only after that. A
    ''' constraint failure while building, such as a duplicate key, therefore leaves the existing
    ''' Design.xml and its backup untouched.
    ''' </summary>
    Public Sub SaveDesignXML()

        Dim iCount As Integer
        Dim oDS As New System.Data.DataSet
        Dim oDR As DataRow

        ' The string comparison is case-sensitive under the default binary compare, so a
        ' Design_Type of "autocad" is refused just as any other type is.
        If Me.Parent.Tables.Design.Design_Type <> "AutoCAD" Then
            DFMex.ThrowEx(New Exception("TORVEDOR_070, Can not save a Design.XML for another design type."))
            ' If ThrowEx returns instead of raising, this stops the method before any DataSet or
            ' file work.
            Exit Sub
        End If

        ' The schema must exist before any NewRow call, because NewRow builds a row from the
        ' table's columns and the column names below must already be there.
        SetDesignSchemaXSD(oDS)

#Region " *** DESIGN *** "

        ' NewRow only creates a detached row matching the table's columns; the row joins the table
        ' at Rows.Add below.
        oDR = oDS.Tables("Design").NewRow
        oDR("Application_Comments") = Me.Parent.Tables.Design.Application_Comments
        oDR("Application_Name") = Me.Parent.Tables.Design.Application_Name
        oDR("Application_Version") = Me.Parent.Tables.Design.Application_Version
        oDR("Approved_By") = Me.Parent.Tables.Design.Approved_By
        oDR("Approved_Date") = Me.Parent.Tables.Design.Approved_Date
        oDR("Estimated_Completion_Date") = Me.Parent.Tables.Design.Estimated_Completion_Date
        oDR("Design_Comments") = Me.Parent.Tables.Design.Design_Comments
        ' Design_ID is the primary key and cannot be null once the row is added. It also selects
        ' the folder the file is written to.
        oDR("Design_ID") = Me.Parent.Tables.Design.Design_ID
        oDR("Design_Source") = Me.Parent.Tables.Design.Design_Source
        oDR("Design_Name") = Me.Parent.Tables.Design.Design_Name
        oDR("Design_Number") = Me.Parent.Tables.Design.Design_Number
        oDR("Design_Revision") = Me.Parent.Tables.Design.Design_Revision
        oDR("Design_Version") = Me.Parent.Tables.Design.Design_Version
        oDR("Design_Status") = Me.Parent.Tables.Design.Design_Status
        oDR("Design_Type") = Me.Parent.Tables.Design.Design_Type
        oDR("Previous_Version_ID") = Me.Parent.Tables.Design.Previous_Version_ID
        oDR("Next_Version_ID") = Me.Parent.Tables.Design.Next_Version_ID
        oDR("Source_Item_ID") = Me.Parent.Tables.Design.Source_Item_ID
        oDR("Previous_Version_Name") = Me.Parent.Tables.Design.Previous_Version_Name
        oDR("Design_Contact") = Me.Parent.Tables.Design.Design_Contact
        oDR("Revised_By") = Me.Parent.Tables.Design.Revised_By
        ' Assigned into a DateTime column, so the property value must convert to a date.
        oDR("Revised_Date") = Me.Parent.Tables.Design.Revised_Date
        oDR("Thumbnail_FileName") = Me.Parent.Tables.Design.Thumbnail_FileName
        oDR("UnderChangeStatus") = Me.Parent.Tables.Design.UnderChangeStatus

        oDR("Company_DisplayName") = Me.Parent.Tables.Design.ParentInfo.Company_DisplayName
        oDR("Company_ID") = Me.Parent.Tables.Design.ParentInfo.Company_ID
        oDR("LANLAREL_DisplayName") = Me.Parent.Tables.Design.ParentInfo.LANLAREL_DisplayName
        oDR("LANLAREL_ID") = Me.Parent.Tables.Design.ParentInfo.LANLAREL_ID
        oDR("Folder_DisplayName") = Me.Parent.Tables.Design.ParentInfo.Folder_DisplayName
        oDR("Folder_ID") = Me.Parent.Tables.Design.ParentInfo.Folder_ID
        oDR("Library_ID") = Me.Parent.Tables.Design.ParentInfo.Library_ID
        oDR("Owner_DisplayName") = Me.Parent.Tables.Design.ParentInfo.Owner_DisplayName
        oDR("Owner_ID") = Me.Parent.Tables.Design.ParentInfo.Owner_ID
        oDR("Product_DisplayName") = Me.Parent.Tables.Design.ParentInfo.Product_DisplayName
        oDR("Product_ID") = Me.Parent.Tables.Design.ParentInfo.Product_ID
        oDR("Type_DisplayName") = Me.Parent.Tables.Design.ParentInfo.Type_DisplayName
        oDR("Type_ID") = Me.Parent.Tables.Design.ParentInfo.Type_ID

        oDR("Sheet_Area") = Me.Parent.Tables.Design.SheetArea.Sheet_Area
        oDR("Corner_Top_RightX") = Me.Parent.Tables.Design.SheetArea.Corner_Top_RightX
        oDR("Corner_Top_RightY") = Me.Parent.Tables.Design.SheetArea.Corner_Top_RightY
        oDR("Corner_Bottom_LeftX") = Me.Parent.Tables.Design.SheetArea.Corner_Bottom_LeftX
        oDR("Corner_Bottom_LeftY") = Me.Parent.Tables.Design.SheetArea.Corner_Bottom_LeftY

        oDR("Printable_Color_MakeDefault") = Me.Parent.Tables.Design.PlotDefaults.Printable_Color_MakeDefault
        oDR("Printable_Color_PlotDevice") = Me.Parent.Tables.Design.PlotDefaults.Printable_Color_PlotDevice
        oDR("Printable_Color_PlotStyleTable") = Me.Parent.Tables.Design.PlotDefaults.Printable_Color_PlotStyleTable
        oDR("Printable_Color_UsePageSetup") = Me.Parent.Tables.Design.PlotDefaults.Printable_Color_UsePageSetup

        oDR("Printable_Monochrome_MakeDefault") = Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_MakeDefault
        oDR("Printable_Monochrome_PlotDevice") = Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_PlotDevice
        oDR("Printable_Monochrome_PlotStyleTable") = Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_PlotStyleTable
        oDR("Printable_Monochrome_UsePageSetup") = Me.Parent.Tables.Design.PlotDefaults.Printable_Monochrome_UsePageSetup

        oDR("Viewable_Color_MakeDefault") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_MakeDefault
        oDR("Viewable_Color_PlotDevice") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_PlotDevice
        oDR("Viewable_Color_PlotStyleTable") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_PlotStyleTable
        oDR("Viewable_Color_UsePageSetup") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Color_UsePageSetup

        oDR("Viewable_Monochrome_MakeDefault") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_MakeDefault
        oDR("Viewable_Monochrome_PlotDevice") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotDevice
        oDR("Viewable_Monochrome_PlotStyleTable") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_PlotStyleTable
        oDR("Viewable_Monochrome_UsePageSetup") = Me.Parent.Tables.Design.PlotDefaults.Viewable_Monochrome_UsePageSetup

        oDR("DWG_Project_Name") = Me.Parent.Tables.Design.xRefDefaults.DWG_ProjectName
        oDR("DWG_Project_GUID") = Me.Parent.Tables.Design.xRefDefaults.DWG_ProjectGUID

        oDR("Font_FontMap_Project_Name") = Me.Parent.Tables.Design.xRefDefaults.Font_FontMap_ProjectName
        oDR("Font_FontMap_Project_GUID") = Me.Parent.Tables.Design.xRefDefaults.Font_FontMap_ProjectGUID

        oDR("Images_OLE_Project_Name") = Me.Parent.Tables.Design.xRefDefaults.Images_OLE_ProjectName
        oDR("Images_OLE_Project_GUID") = Me.Parent.Tables.Design.xRefDefaults.Images_OLE_ProjectGUID

        oDR("PlotConfiguration_PlotStyle_Project_Name") = Me.Parent.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName
        oDR("PlotConfiguration_PlotStyle_Project_GUID") = Me.Parent.Tables.Design.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID

        ' Adding the row is when key constraints are checked, so a missing Design_ID fails here.
        oDS.Tables("Design").Rows.Add(oDR)
        oDR = Nothing

#End Region

#Region " *** ROOT FILES *** "

        ' The collections are indexed from 1 to Count. For example, Count 3 gives indexes 1, 2, 3,
        ' and Count 0 writes no rows.
        For iCount = 1 To Me.Parent.Tables.RootFiles.Count
            oDR = oDS.Tables("RootFiles").NewRow
            ' Design_ID comes from each root-file object itself, not from the design. Blocks and
            ' Versions, by contrast, use the design's own Design_ID.
            oDR("Design_ID") = Me.Parent.Tables.RootFiles(iCount).Design_ID
            oDR("Root_File_Hash") = Me.Parent.Tables.RootFiles(iCount).Root_File_Hash
            oDR("Root_File_ID") = Me.Parent.Tables.RootFiles(iCount).Root_File_ID
            oDR("Root_File_Path") = Me.Parent.Tables.RootFiles(iCount).Root_File_Path
            oDR("Plot_Style_Type") = Me.Parent.Tables.RootFiles(iCount).Plot_Style_Type
            ' A second root file with the same Design_ID and Root_File_ID pair raises a
            ' ConstraintException here, before anything reaches disk.
            oDS.Tables("RootFiles").Rows.Add(oDR)
            oDR = Nothing
        Next

#End Region

#Region " *** XREFS *** "

        ' xRefs are written in collection order, one row each.
        For iCount = 1 To Me.Parent.Tables.xRefs.Count
            oDR = oDS.Tables("xRefs").NewRow
            oDR("Design_ID") = Me.Parent.Tables.xRefs(iCount).Design_ID
            oDR("DWG_Path") = Me.Parent.Tables.xRefs(iCount).DWGpath
            oDR("Handle") = Me.Parent.Tables.xRefs(iCount).Handle
            oDR("xRefProjectName") = Me.Parent.Tables.xRefs(iCount).xRefProjectName
            oDR("xRefProjectGUID") = Me.Parent.Tables.xRefs(iCount).xRefProjectGUID
            ' Root_File_ID must match a root file's ID for the link to hold. The schema defines no
            ' relation between the tables, so nothing here enforces that match.
            oDR("Root_File_ID") = Me.Parent.Tables.xRefs(iCount).Root_File_ID
            oDR("Sub_Type") = Me.Parent.Tables.xRefs(iCount).SubType
            oDR("Type") = Me.Parent.Tables.xRefs(iCount).Type
            oDR("xRef_Hash") = Me.Parent.Tables.xRefs(iCount).xRef_Hash
            oDR("xRef_ID") = Me.Parent.Tables.xRefs(iCount).xRef_ID
            oDR("xRef_Path") = Me.Parent.Tables.xRefs(iCount).xRef_Path
            ' Rejected if Design_ID, Root_File_ID and xRef_ID together repeat an earlier row.
            oDS.Tables("xRefs").Rows.Add(oDR)
            oDR = Nothing
        Next

#End Region

#Region " *** SHEETS *** "

        ' Sheets are written in collection order; LoadDesignXML rebuilds them in the same order.
        For iCount = 1 To Me.Parent.Tables.Sheets.Count
            oDR = oDS.Tables("Sheets").NewRow
            oDR("Design_ID") = Me.Parent.Tables.Sheets(iCount).Design_ID
            oDR("Plot_Height") = Me.Parent.Tables.Sheets(iCount).Plot_Height
            oDR("Plot_Scale") = Me.Parent.Tables.Sheets(iCount).Plot_Scale
            oDR("Plot_Size_Name") = Me.Parent.Tables.Sheets(iCount).Plot_Size_Name
            oDR("Plot_Width") = Me.Parent.Tables.Sheets(iCount).Plot_Width
            oDR("Root_File_ID") = Me.Parent.Tables.Sheets(iCount).Root_File_ID
            oDR("Sheet_Description") = Me.Parent.Tables.Sheets(iCount).Sheet_Description
            ' Sheet_Number is half of the Sheets key. Two sheets in one design that differ only in
            ' letter case collide, because CaseSensitive is off.
            oDR("Sheet_Number") = Me.Parent.Tables.Sheets(iCount).Sheet_Number
            oDR("Tab_ID") = Me.Parent.Tables.Sheets(iCount).Tab_ID

            oDR("Sheet_Area") = Me.Parent.Tables.Sheets(iCount).SheetArea.Sheet_Area
            oDR("Corner_Top_RightX") = Me.Parent.Tables.Sheets(iCount).SheetArea.Corner_Top_RightX
            oDR("Corner_Top_RightY") = Me.Parent.Tables.Sheets(iCount).SheetArea.Corner_Top_RightY
            oDR("Corner_Bottom_LeftX") = Me.Parent.Tables.Sheets(iCount).SheetArea.Corner_Bottom_LeftX
            oDR("Corner_Bottom_LeftY") = Me.Parent.Tables.Sheets(iCount).SheetArea.Corner_Bottom_LeftY

            oDR("Printable_Color_MakeDefault") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Color_MakeDefault
            oDR("Printable_Color_PlotDevice") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Color_PlotDevice
            oDR("Printable_Color_PlotStyleTable") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Color_PlotStyleTable
            oDR("Printable_Color_UsePageSetup") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Color_UsePageSetup

            oDR("Printable_Monochrome_MakeDefault") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Monochrome_MakeDefault
            oDR("Printable_Monochrome_PlotDevice") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Monochrome_PlotDevice
            oDR("Printable_Monochrome_PlotStyleTable") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Monochrome_PlotStyleTable
            oDR("Printable_Monochrome_UsePageSetup") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Printable_Monochrome_UsePageSetup

            oDR("Viewable_Color_MakeDefault") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Color_MakeDefault
            oDR("Viewable_Color_PlotDevice") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Color_PlotDevice
            oDR("Viewable_Color_PlotStyleTable") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Color_PlotStyleTable
            oDR("Viewable_Color_UsePageSetup") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Color_UsePageSetup

            oDR("Viewable_Monochrome_MakeDefault") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Monochrome_MakeDefault
            oDR("Viewable_Monochrome_PlotDevice") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Monochrome_PlotDevice
            oDR("Viewable_Monochrome_PlotStyleTable") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Monochrome_PlotStyleTable
            oDR("Viewable_Monochrome_UsePageSetup") = Me.Parent.Tables.Sheets(iCount).PlotDetails.Viewable_Monochrome_UsePageSetup

            ' Key violations for Sheets surface here, before the file is touched.
            oDS.Tables("Sheets").Rows.Add(oDR)
            oDR = Nothing
        Next

#End Region

#Region " *** ATTRIBUTE MAP *** "

        ' Attribute map entries are written one row per collection entry.
        For iCount = 1 To Me.Parent.Tables.AttributeMap.Count
            oDR = oDS.Tables("AttributeMap").NewRow
            oDR("Acad_Attribute") = Me.Parent.Tables.AttributeMap(iCount).Acad_Attribute
            oDR("Acad_Block_Name") = Me.Parent.Tables.AttributeMap(iCount).Acad_Block_Name
            ' Design_ID is taken from the map entry itself and forms part of the three-column key
            ' with the attribute and the block name.
            oDR("Design_ID") = Me.Parent.Tables.AttributeMap(iCount).Design_ID
            oDR("TORVEDOR_Attribute") = Me.Parent.Tables.AttributeMap(iCount).TORVEDOR_Attribute
            oDR("LANLAREL_Attribute") = Me.Parent.Tables.AttributeMap(iCount).LANLAREL_Attribute
            ' Two entries with the same design, attribute and block raise a ConstraintException
            ' here.
            oDS.Tables("AttributeMap").Rows.Add(oDR)
            oDR = Nothing
        Next

#End Region

#Region " *** BLOCKS *** "

        ' Block names are written in collection order; Blocks has no key, so repeated names are
        ' all kept.
        For iCount = 1 To Me.Parent.Tables.Design.AttributeBlocks.Count
            oDR = oDS.Tables("Blocks").NewRow
            ' Every block row receives the design's own Design_ID, since the block collection
            ' holds only names.
            oDR("Design_ID") = Me.Parent.Tables.Design.Design_ID
            ' The block collection exposes its entries through Row(index), again from 1 to Count.
            oDR("Block") = Me.Parent.Tables.Design.AttributeBlocks.Row(iCount)
            oDS.Tables("Blocks").Rows.Add(oDR)
            oDR = Nothing
        Next

#End Region

#Region " *** VERSIONS *** "

        ' Exactly one Versions row is written per save, matching the single-column Design_ID key.
        oDR = oDS.Tables("Versions").NewRow
        oDR("Design_ID") = Me.Parent.Tables.Design.Design_ID
        ' Both schema versions are written as the fixed string "1.0" on every save, whatever the
        ' file held before.
        oDR("Design_Schema_Version") = "1.0"
        oDR("DesignIndex_Schema_Version") = "1.0"
        ' The application version comes from the parent at save time, so re-saving an older file
        ' stamps it with the running version.
        oDR("TORVEDOR_Version") = Me.Parent.Version
        oDS.Tables("Versions").Rows.Add(oDR)

#End Region

        oDR = Nothing

        ' Keeps one previous generation of the file. An existing Design.xml is renamed to
        ' Design.OLD, and any older Design.OLD is discarded.
        If System.IO.File.Exists(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID) & "\Design.xml") = True Then
            ' File.Delete does nothing when the file is absent, so this runs safely on the first
            ' backup. It must come before the move because File.Move throws when the target
            ' already exists.
            System.IO.File.Delete(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID) & "\Design.OLD")
            ' After this rename there is no Design.xml until WriteXml succeeds. If the write
            ' fails, the last good copy remains only as Design.OLD.
            System.IO.File.Move(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID) & "\Design.xml", Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID) & "\Design.OLD")
        End If

        ' Creates the design's folder on first save. The check comes after the backup step, but a
        ' missing folder also means no Design.xml existed there to back up.
        If System.IO.Directory.Exists(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID)) = False Then
            System.IO.Directory.CreateDirectory(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID))
        End If

        ' WriteSchema embeds the column types and keys in the file. LoadDesignXML relies on this
        ' to get typed DateTime, Decimal and Boolean values back without applying a schema itself.
        oDS.WriteXml(Me.DesignSpacePath & Functions.RelativeDesignPath(Me.Parent.Tables.Design.Design_ID) & "\Design.xml", System.Data.XmlWriteMode.WriteSchema)

        ' Disposes the DataSet and then forces a full collection, in the same way LoadDesignXML
        ' ends.
        If Not IsNothing(oDS) Then oDS.Dispose()
        System.GC.Collect()

    End Sub

#End Region

#Region " *** DEFAULTS.XML *** "

    ''' <summary>
    ''' Builds the schema for the shared defaults file: a Defaults table holding one row of user and
    ''' plot settings, plus a Blocks table of block names. Unlike the design schema, neither table
    ''' has a primary key and neither carries a Design_ID, because the file is not tied to any
    ''' design.
    ''' </summary>
    Private Sub SetDefaultsSchemaXSD(ByRef oDS As DataSet)

        ' To modify the DataType property, you must DELETE & RECREATE the column.

        With oDS

            ' Case-insensitive comparison, set the same way as in the design schema.
            .CaseSensitive = False
            ' Becomes the root element name of the written defaults file.
            .DataSetName = "TORVEDORDefaults"

            ' Settings columns are followed by the same sheet-area, plot and reference-project
            ' columns used in the Design table, so a default can be laid onto a design field for
            ' field.
            .Tables.Add("Defaults")
            .Tables("Defaults").Columns.Add(New DataColumn("Always_Select_Window_On_Add_Sheet", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Apply_Defaults_Discard_Current_Plot_Settings", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Apply_Defaults_Discard_Current_Region", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Default_Status", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Menu", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Show_Preview_On_Publish", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Sheet_Area", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Corner_Bottom_LeftX", Type.GetType("System.Decimal")))
            .Tables("Defaults").Columns.Add(New DataColumn("Corner_Bottom_LeftY", Type.GetType("System.Decimal")))
            .Tables("Defaults").Columns.Add(New DataColumn("Corner_Top_RightX", Type.GetType("System.Decimal")))
            .Tables("Defaults").Columns.Add(New DataColumn("Corner_Top_RightY", Type.GetType("System.Decimal")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Monochrome_PlotDevice", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Monochrome_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Monochrome_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Monochrome_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Printable_Color_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Color_PlotDevice", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Color_PlotStyleTable", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Color_UsePageSetup", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Viewable_Color_MakeDefault", Type.GetType("System.Boolean")))
            .Tables("Defaults").Columns.Add(New DataColumn("Font_FontMap_Project_Name", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Font_FontMap_Project_GUID", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("PlotConfiguration_PlotStyle_Project_Name", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("PlotConfiguration_PlotStyle_Project_GUID", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("DWG_Project_Name", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("DWG_Project_GUID", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Images_OLE_Project_Name", Type.GetType("System.String")))
            .Tables("Defaults").Columns.Add(New DataColumn("Images_OLE_Project_GUID", Type.GetType("System.String")))

            ' Blocks holds only names here. With no key, duplicates are allowed, matching the
            ' Blocks table in Design.xml.
            .Tables.Add("Blocks")
            .Tables("Blocks").Columns.Add(New DataColumn("Block", Type.GetType("System.String")))

        End With

    End Sub

    ''' <summary>
    ''' Loads the shared defaults into Parent.Settings.Defaults. The fixed file lives in the
    ''' TORVEDOR Storage folder. When that file does not exist yet, it is first created from
    ''' whatever the in-memory defaults hold, then read back. So on a first run the loaded values
    ''' equal the values already in memory.
    ''' </summary>
    Public Sub LoadDefaultsXML()

        Dim oDS As New DataSet
        Dim oDR As DataRow

        ' GetFullPath on this absolute path only normalises it; the file name is appended by plain
        ' concatenation.
        If System.IO.File.Exists(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.xml") = False Then
            ' Writes the current in-memory defaults, creating the storage folder if needed, so the
            ' ReadXml below always has a file to open.
            Me.SaveDefaultsXML()
        End If

        With oDS
            ' Not wrapped in a Try, so any read failure, such as a malformed file, propagates
            ' straight to the caller.
            .ReadXml(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.xml")
        End With

        ' Cleared before filling, so any setting missing from the file row is left in its cleared
        ' state rather than keeping its previous value.
        Me.Parent.Settings.Defaults.ClearAll()

        ' The Defaults table is read without a Contains check, so the file must hold that table.
        ' Any file written by SaveDefaultsXML does, since it always adds one row and writes the
        ' schema inline.
        For Each oDR In oDS.Tables("Defaults").Rows
            ' The Boolean settings are read through the boolean helper; the Boolean columns come
            ' back typed thanks to the inline schema.
            Me.Parent.Settings.Defaults.AlwaysSelectWindowOnAddSheet = Me.DB.GetBooleanFieldFromRow(oDR, "Always_Select_Window_On_Add_Sheet")
            Me.Parent.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings = Me.DB.GetBooleanFieldFromRow(oDR, "Apply_Defaults_Discard_Current_Plot_Settings")
            Me.Parent.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion = Me.DB.GetBooleanFieldFromRow(oDR, "Apply_Defaults_Discard_Current_Region")
            Me.Parent.Settings.Defaults.DefaultStatus = Me.DB.GetStringFieldFromRow(oDR, "Default_Status")
            Me.Parent.Settings.Defaults.Menu = Me.DB.GetStringFieldFromRow(oDR, "Menu")
            Me.Parent.Settings.Defaults.ShowPreviewOnPublish = Me.DB.GetBooleanFieldFromRow(oDR, "Show_Preview_On_Publish")

            ' The default sheet area is read from the same four corner columns as the design and
            ' sheet areas.
            Me.Parent.Settings.Defaults.SheetArea.Sheet_Area = Me.DB.GetStringFieldFromRow(oDR, "Sheet_Area")
            Me.Parent.Settings.Defaults.SheetArea.Corner_Top_RightX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightX")
            Me.Parent.Settings.Defaults.SheetArea.Corner_Top_RightY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Top_RightY")
            Me.Parent.Settings.Defaults.SheetArea.Corner_Bottom_LeftX = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftX")
            Me.Parent.Settings.Defaults.SheetArea.Corner_Bottom_LeftY = Me.DB.GetDecimalFieldFromRow(oDR, "Corner_Bottom_LeftY")

            ' Default plot settings fill the same sixteen fields as the design's PlotDefaults. The
            ' two objects can therefore be copied field by field.
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_MakeDefault")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotDevice")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Color_PlotStyleTable")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Color_UsePageSetup")

            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_MakeDefault")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotDevice")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Printable_Monochrome_PlotStyleTable")
            Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Printable_Monochrome_UsePageSetup")

            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_MakeDefault")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotDevice")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Color_PlotStyleTable")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Color_UsePageSetup")

            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_MakeDefault = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_MakeDefault")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotDevice")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable = Me.DB.GetStringFieldFromRow(oDR, "Viewable_Monochrome_PlotStyleTable")
            Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_UsePageSetup = Me.DB.GetBooleanFieldFromRow(oDR, "Viewable_Monochrome_UsePageSetup")

            ' Default reference projects, as name and GUID pairs, go into xRefDefaults with the
            ' same underscore-free property names as the design.
            Me.Parent.Settings.Defaults.xRefDefaults.DWG_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "DWG_Project_Name")
            Me.Parent.Settings.Defaults.xRefDefaults.DWG_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "DWG_Project_GUID")

            Me.Parent.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "Font_FontMap_Project_Name")
            Me.Parent.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "Font_FontMap_Project_GUID")

            Me.Parent.Settings.Defaults.xRefDefaults.Images_OLE_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "Images_OLE_Project_Name")
            Me.Parent.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "Images_OLE_Project_GUID")

            Me.Parent.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName = Me.DB.GetStringFieldFromRow(oDR, "PlotConfiguration_PlotStyle_Project_Name")
            Me.Parent.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID = Me.DB.GetStringFieldFromRow(oDR, "PlotConfiguration_PlotStyle_Project_GUID")
        Next

        ' Default block names are cleared separately, because they live in their own collection.
        Me.Parent.Settings.Defaults.AttributeBlocks.ClearAll()
        If oDS.Tables.Contains("Blocks") Then
            For Each oDR In oDS.Tables("Blocks").Rows
                ' The extra parentheses around the call change nothing; the block name is passed
                ' by value.
                Me.Parent.Settings.Defaults.AttributeBlocks.Add((Me.DB.GetStringFieldFromRow(oDR, "Block")))
            Next
        End If

        ' Disposes the DataSet and forces a full collection, as the design methods do.
        oDR = Nothing
        If Not IsNothing(oDS) Then oDS.Dispose()
        System.GC.Collect()

    End Sub

    ''' <summary>
    ''' Writes Parent.Settings.Defaults to the shared defaults file. It follows the same path as
    ''' SaveDesignXML: build one Defaults row and the block rows in a fresh DataSet, make sure the
    ''' folder exists, rename any current file to a .OLD backup, then write with the schema inline.
    ''' LoadDefaultsXML also calls it to create the file when it is missing.
    ''' </summary>
    Public Sub SaveDefaultsXML()

        Dim oDS As New System.Data.DataSet
        Dim oDR As DataRow
        Dim iCount As Integer

        ' The schema must be in place before the NewRow calls below.
        SetDefaultsSchemaXSD(oDS)

        ' Exactly one Defaults row is written, and LoadDefaultsXML reads every row it finds into
        ' the same object.
        oDR = oDS.Tables("Defaults").NewRow
        oDR("Always_Select_Window_On_Add_Sheet") = Me.Parent.Settings.Defaults.AlwaysSelectWindowOnAddSheet
        oDR("Apply_Defaults_Discard_Current_Plot_Settings") = Me.Parent.Settings.Defaults.ApplyDefaultsDiscardCurrentPlotSettings
        oDR("Apply_Defaults_Discard_Current_Region") = Me.Parent.Settings.Defaults.ApplyDefaultsDiscardCurrentRegion
        oDR("Default_Status") = Me.Parent.Settings.Defaults.DefaultStatus
        oDR("Menu") = Me.Parent.Settings.Defaults.Menu
        oDR("Show_Preview_On_Publish") = Me.Parent.Settings.Defaults.ShowPreviewOnPublish

        oDR("Sheet_Area") = Me.Parent.Settings.Defaults.SheetArea.Sheet_Area
        oDR("Corner_Top_RightX") = Me.Parent.Settings.Defaults.SheetArea.Corner_Top_RightX
        oDR("Corner_Top_RightY") = Me.Parent.Settings.Defaults.SheetArea.Corner_Top_RightY
        oDR("Corner_Bottom_LeftX") = Me.Parent.Settings.Defaults.SheetArea.Corner_Bottom_LeftX
        oDR("Corner_Bottom_LeftY") = Me.Parent.Settings.Defaults.SheetArea.Corner_Bottom_LeftY

        oDR("Printable_Color_MakeDefault") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_MakeDefault
        oDR("Printable_Color_PlotDevice") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_PlotDevice
        oDR("Printable_Color_PlotStyleTable") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_PlotStyleTable
        oDR("Printable_Color_UsePageSetup") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Color_UsePageSetup

        oDR("Printable_Monochrome_MakeDefault") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_MakeDefault
        oDR("Printable_Monochrome_PlotDevice") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotDevice
        oDR("Printable_Monochrome_PlotStyleTable") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_PlotStyleTable
        oDR("Printable_Monochrome_UsePageSetup") = Me.Parent.Settings.Defaults.PlotDefaults.Printable_Monochrome_UsePageSetup

        oDR("Viewable_Color_MakeDefault") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_MakeDefault
        oDR("Viewable_Color_PlotDevice") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_PlotDevice
        oDR("Viewable_Color_PlotStyleTable") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_PlotStyleTable
        oDR("Viewable_Color_UsePageSetup") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Color_UsePageSetup

        oDR("Viewable_Monochrome_MakeDefault") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_MakeDefault
        oDR("Viewable_Monochrome_PlotDevice") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotDevice
        oDR("Viewable_Monochrome_PlotStyleTable") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_PlotStyleTable
        oDR("Viewable_Monochrome_UsePageSetup") = Me.Parent.Settings.Defaults.PlotDefaults.Viewable_Monochrome_UsePageSetup

        oDR("DWG_Project_Name") = Me.Parent.Settings.Defaults.xRefDefaults.DWG_ProjectName
        oDR("DWG_Project_GUID") = Me.Parent.Settings.Defaults.xRefDefaults.DWG_ProjectGUID

        oDR("Font_FontMap_Project_Name") = Me.Parent.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectName
        oDR("Font_FontMap_Project_GUID") = Me.Parent.Settings.Defaults.xRefDefaults.Font_FontMap_ProjectGUID

        oDR("Images_OLE_Project_Name") = Me.Parent.Settings.Defaults.xRefDefaults.Images_OLE_ProjectName
        oDR("Images_OLE_Project_GUID") = Me.Parent.Settings.Defaults.xRefDefaults.Images_OLE_ProjectGUID

        oDR("PlotConfiguration_PlotStyle_Project_Name") = Me.Parent.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectName
        oDR("PlotConfiguration_PlotStyle_Project_GUID") = Me.Parent.Settings.Defaults.xRefDefaults.PlotConfiguration_PlotStyle_ProjectGUID
        ' Defaults has no key, so adding this row cannot raise a constraint error.
        oDS.Tables("Defaults").Rows.Add(oDR)
        oDR = Nothing

        ' Block names are written in collection order, from 1 to Count; Count 0 writes no Blocks
        ' rows.
        For iCount = 1 To Me.Parent.Settings.Defaults.AttributeBlocks.Count
            oDR = oDS.Tables("Blocks").NewRow
            ' Only the name is stored; the defaults Blocks table has no Design_ID column.
            oDR("Block") = Me.Parent.Settings.Defaults.AttributeBlocks.Row(iCount)
            oDS.Tables("Blocks").Rows.Add(oDR)
            oDR = Nothing
        Next

        ' The folder is created before the backup step and the write, so a first save on a machine
        ' without it still succeeds.
        If System.IO.Directory.Exists(System.IO.Path.GetFullPath("C:\TORVEDOR Storage")) = False Then System.IO.Directory.CreateDirectory(System.IO.Path.GetFullPath("C:\TORVEDOR Storage"))

        ' One backup generation: the current file becomes TORVEDOR_acad.OLD, replacing any older
        ' backup.
        If System.IO.File.Exists(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.xml") = True Then
            ' File.Delete does nothing when the backup is absent. It runs first because File.Move
            ' fails when its target exists.
            System.IO.File.Delete(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.OLD")
            ' From here until WriteXml finishes, the only copy of the previous defaults is the
            ' .OLD file.
            System.IO.File.Move(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.xml", System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.OLD")
        End If

        ' Writing the schema inline lets LoadDefaultsXML read typed Boolean and Decimal columns
        ' back without calling SetDefaultsSchemaXSD.
        oDS.WriteXml(System.IO.Path.GetFullPath("C:\TORVEDOR Storage") & "\TORVEDOR_acad.xml", System.Data.XmlWriteMode.WriteSchema)

        ' Disposes the DataSet and forces a full collection, matching the other three methods.
        If Not IsNothing(oDS) Then oDS.Dispose()
        System.GC.Collect()

    End Sub

#End Region

End Class
