''' <summary>
''' Defines the fixed strings and integer codes the program uses when it talks to the DORVODOR
''' proxy: opaque attribute keys, package setting names with their allowed values, and scope,
''' status, log, link, manifest, report and service names. DORVODOR_ProxySettings holds the
''' connection details. It trims its strings on the way in and raises IsDirty only when a stored
''' value really changes, so a caller can tell whether anything needs saving. DORVODOR_UserInfo is a
''' plain serializable holder for the user's details. The classes hold almost no logic, so
''' correctness rests on each constant matching, character for character and case included, the
''' value it is compared with.
''' </summary>
Public Class DORVODOR_Proxy_Constants
    'Defined constants for the DORVODOR Proxy Schema
    'NOTE - ANY CHANGES TO THE SCHEMA AS IT RELATES TO THIS
    ' CLASS WOULD REQUIRE CHANGES TO THIS FILE

    'Component Level TORVEDOR Attributes
    Public Const Component_Attrib_ParentFormatID As String = "SYS_ATTR112"
    ''' <summary>
    ''' Each key is matched as an exact string, so changing one moves every read and write of that
    ''' attribute to another key. No two constants in this SYS_ATTR space may share a value, or two
    ''' properties would land on one key.
    ''' </summary>
    Public Const Component_Attrib_ParentItemID As String = "SYS_ATTR113"
    Public Const Component_Attrib_xRefProductID As String = "SYS_ATTR114"
    Public Const Component_Attrib_xRefItemID As String = "SYS_ATTR115"
    Public Const Component_Attrib_xRefFormatID As String = "SYS_ATTR116"
    ''' <summary>
    ''' The three Client file keys run 117 to 119 in the same Name, Hash, Size order that
    ''' TORVEDOR_ATTR001 to 003 use below.
    ''' </summary>
    Public Const Component_Attrib_ClientFileName As String = "SYS_ATTR117"
    Public Const Component_Attrib_ClientFileHash As String = "SYS_ATTR118"
    Public Const Component_Attrib_ClientFileSize As String = "SYS_ATTR119"
    ''' <summary>
    ''' These three use the TORVEDOR_ATTR prefix rather than SYS_ATTR, so their numbers form a separate
    ''' sequence from the keys above.
    ''' </summary>
    Public Const Component_Attrib_TORVEDOR_File_Name As String = "TORVEDOR_ATTR001"
    ''' <summary>
    ''' These keys are zero-padded to three digits, unlike the SYS_ATTR keys, so the exact text to
    ''' match is TORVEDOR_ATTR002 and not TORVEDOR_ATTR2.
    ''' </summary>
    Public Const Component_Attrib_TORVEDOR_File_Hash As String = "TORVEDOR_ATTR002"
    Public Const Component_Attrib_TORVEDOR_File_Size As String = "TORVEDOR_ATTR003"

    'Format TORVEDOR Properties
    Public Const Format_Attrib_TransactionUser As String = "SYS_ATTR100"
    Public Const Format_Attrib_TransactionDate As String = "SYS_ATTR101"
    Public Const Format_Attrib_DORVODORServer As String = "SYS_ATTR102"
    Public Const Format_Attrib_DesignContact As String = "SYS_ATTR103"
    Public Const Format_Attrib_EstimatedCompletionDate As String = "SYS_ATTR104"
    Public Const Format_Attrib_RevisedBy As String = "SYS_ATTR105"
    Public Const Format_Attrib_RevisedDate As String = "SYS_ATTR106"
    Public Const Format_Attrib_ApprovedBy As String = "SYS_ATTR107"
    Public Const Format_Attrib_ApprovedDate As String = "SYS_ATTR108"
    Public Const Format_Attrib_DesignApplication As String = "SYS_ATTR109"
    Public Const Format_Attrib_DesignComments As String = "SYS_ATTR110"
    Public Const Format_Attrib_ApplicationComments As String = "SYS_ATTR111"
    ''' <summary>
    ''' Format numbering jumps from 111 to 120 here because 112 to 119 are the Component keys above,
    ''' so sorting keys by number does not group them by category.
    ''' </summary>
    Public Const Format_Attrib_DesignVersion As String = "SYS_ATTR120"
    Public Const Format_Attrib_DesignSource As String = "SYS_ATTR121"
    Public Const Format_Attrib_DesignType As String = "SYS_ATTR122"
    ''' <summary>
    ''' DesignFileName at 172 sits just below the Markup keys (173 to 175), and DesignFileNameHash
    ''' at 202 sits just past the RFI block (176 to 200); 201 appears nowhere in this class.
    ''' </summary>
    Public Const Format_Attrib_DesignFileName As String = "SYS_ATTR172"
    Public Const Format_Attrib_DesignFileNameHash As String = "SYS_ATTR202"

    'Markup TORVEDOR Properties
    Public Const Markup_Attrib_LastEditDate As String = "SYS_ATTR173"
    Public Const Markup_Attrib_MarkupApplication As String = "SYS_ATTR174"
    Public Const Markup_Attrib_OriginalFilename As String = "SYS_ATTR175"

    'RFI TORVEDOR Properties
    Public Const RFI_Attrib_DateRequired As String = "SYS_ATTR176"
    ''' <summary>
    ''' The RFI keys run without a gap from 176 (DateRequired) to 200 (IsOfficial), one per property
    ''' and in no alphabetical order, so find a key by its constant name rather than by counting.
    ''' </summary>
    Public Const RFI_Attrib_AnswerEntityID As String = "SYS_ATTR177"
    Public Const RFI_Attrib_CoRespondent As String = "SYS_ATTR178"
    Public Const RFI_Attrib_AuthorRFINumber As String = "SYS_ATTR179"
    Public Const RFI_Attrib_AuthorCompany As String = "SYS_ATTR180"
    Public Const RFI_Attrib_DateCreated As String = "SYS_ATTR181"
    Public Const RFI_Attrib_IsClosed As String = "SYS_ATTR182"
    Public Const RFI_Attrib_LastModified As String = "SYS_ATTR183"
    Public Const RFI_Attrib_AuthorDisplayName As String = "SYS_ATTR184"
    Public Const RFI_Attrib_Number As String = "SYS_ATTR185"
    Public Const RFI_Attrib_AnswerCompany As String = "SYS_ATTR186"
    Public Const RFI_Attrib_Importance As String = "SYS_ATTR187"
    Public Const RFI_Attrib_Question As String = "SYS_ATTR188"
    Public Const RFI_Attrib_Category As String = "SYS_ATTR189"
    Public Const RFI_Attrib_Discipline As String = "SYS_ATTR190"
    Public Const RFI_Attrib_Comments As String = "SYS_ATTR191"
    Public Const RFI_Attrib_AnswerDisplayName As String = "SYS_ATTR192"
    Public Const RFI_Attrib_AuthorEntityID As String = "SYS_ATTR193"
    Public Const RFI_Attrib_SpecSection As String = "SYS_ATTR194"
    Public Const RFI_Attrib_Answer As String = "SYS_ATTR195"
    Public Const RFI_Attrib_DateResponded As String = "SYS_ATTR196"
    Public Const RFI_Attrib_Subject As String = "SYS_ATTR197"
    Public Const RFI_Attrib_Suggestion As String = "SYS_ATTR198"
    Public Const RFI_Attrib_Sketches As String = "SYS_ATTR199"
    Public Const RFI_Attrib_IsOfficial As String = "SYS_ATTR200"


    'TORVEDOR Application Names (Key is retrieved via the associated DORVODOR object's dictionary)
    Public Const Default_Application_AutoCAD As String = "TORVEDOR_AUTOCAD"
    ''' <summary>
    ''' These uppercase keys with underscores are different strings from the Log_Application_*
    ''' display names further down; for example TORVEDOR_FILESHARING is not "TORVEDOR File Sharing",
    ''' so one cannot stand in for the other.
    ''' </summary>
    Public Const Default_Application_AutoCAD_Publish As String = "TORVEDOR_AUTOCAD_PUBLISH"
    Public Const Default_Application_AutoCAD_ShareDesign As String = "TORVEDOR_AUTOCAD_SHAREDESIGN"
    Public Const Default_Application_FileSharing As String = "TORVEDOR_FILESHARING"
    Public Const Default_Application_GatewayProcessor As String = "TORVEDOR_GATEWAYPROCESSOR"
    Public Const Default_Application_GatewayAdministrator As String = "TORVEDOR_GATEWAYADMINISTRATOR"

    'TORVEDOR Default Scopes (from ItemType_Scope)
    Public Const Default_Scope_Library As String = "Library"
    ''' <summary>
    ''' The text scopes Library, Company and Owner share their names with the integer
    ''' ItemType_Scope_* codes 1, 2 and 4. Project and Folder have no integer counterpart here, and
    ''' ItemType_Scope_System (32) has no text one.
    ''' </summary>
    Public Const Default_Scope_Company As String = "Company"
    Public Const Default_Scope_Owner As String = "Owner"
    ''' <summary>
    ''' The constant named Product holds "Project", as do LANLAREL_Link_Object_Type_Product and
    ''' Log_ObjectType_Project.
    ''' </summary>
    Public Const Default_Scope_Product As String = "Project"
    Public Const Default_Scope_Folder As String = "Folder"

    'Package TORVEDOR Attribute (when scope = Folder)
    Public Const Default_Name_AllowCheckOut As String = "ALLOWCHECKOUT"
    Public Const Default_Name_AllowFolderDelete As String = "ALLOWFOLDERDELETE"
    Public Const Default_Name_AllowFolderEdit As String = "ALLOWFOLDEREDIT"
    Public Const Default_Name_AllowFolderRename As String = "ALLOWFOLDERRENAME"
    Public Const Default_Name_AllowGet As String = "ALLOWGET"
    Public Const Default_Name_AllowGetNonDesignFormats As String = "ALLOWGETNONDESIGNFORMATS"
    Public Const Default_Name_AllowGetDesignFormats As String = "ALLOWGETDESIGNFORMATS"
    Public Const Default_Name_AllowGetPrintFormats As String = "ALLOWGETPRINTFORMATS"
    Public Const Default_Name_AllowItemCopy As String = "ALLOWITEMCOPY"
    Public Const Default_Name_AllowItemRemove As String = "ALLOWITEMREMOVE"
    Public Const Default_Name_AllowItemRevise As String = "ALLOWITEMREVISE"
    Public Const Default_Name_AllowMarkUp As String = "ALLOWMARKUP"
    Public Const Default_Name_AllowStatusChange As String = "ALLOWSTATUSCHANGE"
    Public Const Default_Name_AllowUploadByExtension As String = "ALLOWUPLOADBYEXTENSION"
    Public Const Default_Name_BlockUploadByExtension As String = "BLOCKUPLOADBYEXTENSION"
    Public Const Default_Name_DocumentType As String = "DOCUMENTTYPE"
    Public Const Default_Name_DoubleClickAction As String = "DOUBLECLICKACTION"
    Public Const Default_Name_EnterAttributes As String = "ENTERATTRIBUTES"
    ''' <summary>
    ''' Most setting names repeat the stem of their constant, but two do not:
    ''' RememberPreviousAttributeValues holds REMEMBERATTRIBUTES and
    ''' UseDocTypeAndAttributesFromPreviousVersion holds USEPREVIOUSATTRIBUTES.
    ''' </summary>
    Public Const Default_Name_RememberPreviousAttributeValues As String = "REMEMBERATTRIBUTES"
    Public Const Default_Name_RFIFolderName As String = "RFIFOLDERNAME"
    Public Const Default_Name_Status As String = "STATUS"
    Public Const Default_Name_SupportAllStatusOptions As String = "SUPPORTALLSTATUSOPTIONS"
    Public Const Default_Name_UseApplicationDefaultsFrom As String = "USEAPPLICATIONDEFAULTSFROM"
    Public Const Default_Name_UseDocTypeAndAttributesFromPreviousVersion As String = "USEPREVIOUSATTRIBUTES"

    ''' <summary>
    ''' Yes, No and ByRole are the same three strings for every setting in this block, so a stored
    ''' value alone does not tell which setting it came from. Read it together with its name, and
    ''' compare it with the constant of its own setting so each setting's values stay grouped.
    ''' </summary>
    Public Const Default_Value_AllowCheckOut_Yes As String = "YES"
    Public Const Default_Value_AllowCheckOut_No As String = "NO"
    Public Const Default_Value_AllowCheckOut_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowFolderDelete_Yes As String = "YES"
    Public Const Default_Value_AllowFolderDelete_No As String = "NO"
    Public Const Default_Value_AllowFolderDelete_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowFolderEdit_Yes As String = "YES"
    Public Const Default_Value_AllowFolderEdit_No As String = "NO"
    Public Const Default_Value_AllowFolderEdit_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowFolderRename_Yes As String = "YES"
    Public Const Default_Value_AllowFolderRename_No As String = "NO"
    Public Const Default_Value_AllowFolderRename_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowGet_Yes As String = "YES"
    Public Const Default_Value_AllowGet_No As String = "NO"
    Public Const Default_Value_AllowGet_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowGetNonDesignFormats_Yes As String = "YES"
    Public Const Default_Value_AllowGetNonDesignFormats_No As String = "NO"
    Public Const Default_Value_AllowGetNonDesignFormats_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowGetDesignFormats_Yes As String = "YES"
    Public Const Default_Value_AllowGetDesignFormats_No As String = "NO"
    Public Const Default_Value_AllowGetDesignFormats_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowGetPrintFormats_Yes As String = "YES"
    Public Const Default_Value_AllowGetPrintFormats_No As String = "NO"
    Public Const Default_Value_AllowGetPrintFormats_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowItemCopy_Yes As String = "YES"
    Public Const Default_Value_AllowItemCopy_No As String = "NO"
    Public Const Default_Value_AllowItemCopy_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowItemRemove_Yes As String = "YES"
    Public Const Default_Value_AllowItemRemove_No As String = "NO"
    Public Const Default_Value_AllowItemRemove_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowItemRevise_Yes As String = "YES"
    Public Const Default_Value_AllowItemRevise_No As String = "NO"
    Public Const Default_Value_AllowItemRevise_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowMarkUp_Yes As String = "YES"
    Public Const Default_Value_AllowMarkUp_No As String = "NO"
    Public Const Default_Value_AllowMarkUp_ByRole As String = "BYROLE"
    Public Const Default_Value_AllowStatusChange_Yes As String = "YES"
    Public Const Default_Value_AllowStatusChange_No As String = "NO"
    Public Const Default_Value_AllowStatusChange_ByRole As String = "BYROLE"
    ''' <summary>
    ''' USEDOCUMENTTYPELIST is a defined value of the DOCUMENTTYPE setting. DOCUMENTTYPE_ is
    ''' Default_Name_DocumentType followed by an underscore, so any text starting with this prefix
    ''' differs from the bare setting name by at least that underscore.
    ''' </summary>
    Public Const Default_Value_DocumentType_List As String = "USEDOCUMENTTYPELIST"
    Public Const Default_Value_DocumentType_List_Prefix As String = "DOCUMENTTYPE_"
    ''' <summary>
    ''' DOUBLECLICKACTION takes one of four verbs, GET, CHECKOUT, OPEN or VIEW. Unlike the Allow
    ''' settings above, it has no ByRole choice.
    ''' </summary>
    Public Const Default_Value_DoubleClickAction_Get As String = "GET"
    Public Const Default_Value_DoubleClickAction_CheckOut As String = "CHECKOUT"
    Public Const Default_Value_DoubleClickAction_Open As String = "OPEN"
    Public Const Default_Value_DoubleClickAction_View As String = "VIEW"
    Public Const Default_Value_EnterAttributes_Always As String = "ALWAYS"
    Public Const Default_Value_EnterAttributes_Never As String = "NEVER"
    ''' <summary>
    ''' The constant named Prompt holds WHENREQUIRED, not PROMPT. Compare with the constant rather
    ''' than with the text its name suggests; ALWAYS and NEVER are the other two choices.
    ''' </summary>
    Public Const Default_Value_EnterAttributes_Prompt As String = "WHENREQUIRED"
    Public Const Default_Value_RememberPreviousAttributeValues_Yes As String = "YES"
    Public Const Default_Value_RememberPreviousAttributeValues_No As String = "NO"
    Public Const Default_Value_RememberPreviousAttributeValues_ByRole As String = "BYROLE"
    ''' <summary>
    ''' This is the only value defined for RFIFOLDERNAME. It is the same text as
    ''' Default_Value_Status_Prompt, so the two cannot be told apart by value.
    ''' </summary>
    Public Const Default_Value_RFIFolderName_Prompt As String = "PROMPT"
    ''' <summary>
    ''' The same statuses are spelled "ACTIVE" here, but "Active" in LANLAREL_Status_* and
    ''' Manifest_Default_Status_*, and 2 in ItemType_Status_*. Because the case differs between
    ''' groups, use the constant from the group matching the source of the value.
    ''' </summary>
    Public Const Default_Value_Status_Active As String = "ACTIVE"
    Public Const Default_Value_Status_Deleted As String = "DELETED"
    Public Const Default_Value_Status_Draft As String = "DRAFT"
    Public Const Default_Value_Status_InActive As String = "INACTIVE"
    ''' <summary>
    ''' PROMPT has no counterpart among the integer ItemType_Status_* codes, which define only
    ''' Draft, Active, InActive and Deleted, so a mapping to those codes has no target for it.
    ''' </summary>
    Public Const Default_Value_Status_Prompt As String = "PROMPT"
    Public Const Default_Value_SupportAllStatusOptions_Yes As String = "YES"
    Public Const Default_Value_SupportAllStatusOptions_No As String = "NO"
    Public Const Default_Value_SupportAllStatusOptions_ByRole As String = "BYROLE"
    Public Const Default_Value_UseDocTypeAndAttributesFromPreviousVersion_Yes As String = "YES"
    Public Const Default_Value_UseDocTypeAndAttributesFromPreviousVersion_No As String = "NO"
    Public Const Default_Value_UseDocTypeAndAttributesFromPreviousVersion_ByRole As String = "BYROLE"

    'Package TORVEDOR Attribute (when scope = Library, Company or Owner)
    Public Const Default_Name_AutoExpandFolders As String = "AUTOEXPANDFOLDERS"
    Public Const Default_Name_ShowAllDocuments As String = "SHOWALLDOCUMENTS"

    ''' <summary>
    ''' Each CMENU_ name takes only YES or NO below; unlike most of the Folder-scope settings, none
    ''' has a ByRole choice.
    ''' </summary>
    Public Const Default_Name_cMenuCheckOut As String = "CMENU_CHECKOUT"
    Public Const Default_Name_cMenuEdit As String = "CMENU_EDIT"
    Public Const Default_Name_cMenuExtract As String = "CMENU_EXTRACT"
    Public Const Default_Name_cMenuGet As String = "CMENU_GET"
    Public Const Default_Name_cMenuOpen As String = "CMENU_OPEN"
    Public Const Default_Name_cMenuRevise As String = "CMENU_REVISE"
    Public Const Default_Name_cMenuSubmit As String = "CMENU_SUBMIT"
    Public Const Default_Name_cMenuUndoCheckOut As String = "CMENU_UNDOCHECKOUT"
    Public Const Default_Name_cMenuView As String = "CMENU_VIEW"

    ''' <summary>
    ''' In this block No is declared before Yes, the reverse of the order above. Only the strings
    ''' matter, never the declaration order.
    ''' </summary>
    Public Const Default_Value_AutoExpandFolders_No As String = "NO"
    Public Const Default_Value_AutoExpandFolders_Yes As String = "YES"
    Public Const Default_Value_ShowAllDocuments_No As String = "NO"
    Public Const Default_Value_ShowAllDocuments_Yes As String = "YES"

    Public Const Default_Value_cMenuCheckOut_No As String = "NO"
    Public Const Default_Value_cMenuCheckOut_Yes As String = "YES"
    Public Const Default_Value_cMenuEdit_No As String = "NO"
    Public Const Default_Value_cMenuEdit_Yes As String = "YES"
    Public Const Default_Value_cMenuExtract_No As String = "NO"
    Public Const Default_Value_cMenuExtract_Yes As String = "YES"
    Public Const Default_Value_cMenuGet_No As String = "NO"
    Public Const Default_Value_cMenuGet_Yes As String = "YES"
    Public Const Default_Value_cMenuOpen_No As String = "NO"
    Public Const Default_Value_cMenuOpen_Yes As String = "YES"
    Public Const Default_Value_cMenuRevise_No As String = "NO"
    Public Const Default_Value_cMenuRevise_Yes As String = "YES"
    Public Const Default_Value_cMenuSubmit_No As String = "NO"
    Public Const Default_Value_cMenuSubmit_Yes As String = "YES"
    Public Const Default_Value_cMenuUndoCheckOut_No As String = "NO"
    Public Const Default_Value_cMenuUndoCheckOut_Yes As String = "YES"
    Public Const Default_Value_cMenuView_No As String = "NO"
    Public Const Default_Value_cMenuView_Yes As String = "YES"

    'Package TORVEDOR Attribute Defaults For Application:TORVEDOR_GATEWAYPROCESSOR
    'Note the Gateway Processor Attribute Defaults are stored in the 
    ' TORVEDOR_GATEWAYADMINISTRATOR application object

    Public Const Default_Name_GatewayProcessor_KeepCache As String = "KEEPCACHE"
    Public Const Default_Name_GatewayProcessor_KeepBundles As String = "KEEPBUNDLES"
    Public Const Default_Name_GatewayProcessor_BlockElectronicByExtension As String = "BLOCKELECTRONICBYEXTENSION"
    Public Const Default_Name_GatewayProcessor_BlockPrintableByExtension As String = "BLOCKPRINTABLEBYEXTENSION"
    Public Const Default_Name_GatewayProcessor_BlockViewableByExtension As String = "BLOCKVIEWABLEBYEXTENSION"
    Public Const Default_Name_GatewayProcessor_CreateElectronic As String = "CREATEELECTRONIC"
    Public Const Default_Name_GatewayProcessor_CreatePrintableHalfsize As String = "CREATEPRINTABLEHALFSIZE"
    Public Const Default_Name_GatewayProcessor_OriginalImageRotation As String = "ORIGINALIMAGEROTATION"
    Public Const Default_Name_GatewayProcessor_ViewableDownSamplePDFSource As String = "VIEWABLEDOWNSAMPLEPDFSOURCE"
    Public Const Default_Name_GatewayProcessor_ViewableResolution As String = "VIEWABLERESOLUTION"
    Public Const Default_Name_GatewayProcessor_ViewableMaxSize As String = "VIEWABLEMAXSIZE"
    Public Const Default_Name_GatewayProcessor_ViewableRotation As String = "VIEWABLEROTATION"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowCopy As String = "VIEWABLEPDFALLOWCOPY"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowEdit As String = "VIEWABLEPDFALLOWEDIT"
    ''' <summary>
    ''' The stored name drops the word Local: the constant AllowLocalPrint holds
    ''' VIEWABLEPDFALLOWPRINT, and AllowLocalSave below holds VIEWABLEPDFALLOWSAVE.
    ''' </summary>
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowLocalPrint As String = "VIEWABLEPDFALLOWPRINT"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowLocalPrintHighResolution As String = "VIEWABLEPDFALLOWPRINTHIGHRESOLUTION"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowLocalSave As String = "VIEWABLEPDFALLOWSAVE"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowModify As String = "VIEWABLEPDFALLOWMODIFY"
    Public Const Default_Name_GatewayProcessor_Viewable_PDF_AllowWebFastView As String = "VIEWABLEPDFALLOWWEBFASTVIEW"
    Public Const Default_Name_GatewayProcessor_UseElectronicForViewablePDF As String = "USEELECTRONICFORVIEWABLEPDF"
    Public Const Default_Name_GatewayProcessor_UseElectronicForViewableRaster As String = "USEELECTRONICFORVIEWABLERASTER"
    Public Const Default_Name_GatewayProcessor_UseElectronicForPrintable As String = "USEELECTRONICFORPRINTABLE"
    Public Const Default_Name_GatewayProcessor_UpdatePreviousVersionStatus As String = "UPDATEPREVIOUSVERSIONSTATUS"

    Public Const Default_Value_GatewayProcessor_KeepCache_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_KeepCache_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_KeepBundles_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_KeepBundles_No As String = "NO"
    ''' <summary>
    ''' ALL is the single named value for each of the three Block...ByExtension settings.
    ''' </summary>
    Public Const Default_Value_GatewayProcessor_BlockElectronicByExtension_All As String = "ALL"
    Public Const Default_Value_GatewayProcessor_BlockPrintableByExtension_All As String = "ALL"
    Public Const Default_Value_GatewayProcessor_BlockViewableByExtension_All As String = "ALL"
    Public Const Default_Value_GatewayProcessor_CreateElectronic_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_CreateElectronic_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_CreatePrintableHalfsize_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_CreatePrintableHalfsize_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_DeletePreviousVersion_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_DeletePreviousVersion_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_DeletePreviousVersion_ByRole As String = "BYROLE"
    ''' <summary>
    ''' Rotation values are all strings, including "180", which stays text. Compare it as a string,
    ''' never as the number 180; with VB's default binary comparison, cw90 in lower case would not
    ''' match CW90.
    ''' </summary>
    Public Const Default_Value_GatewayProcessor_OriginalImageRotation_Auto As String = "AUTO"
    Public Const Default_Value_GatewayProcessor_OriginalImageRotation_None As String = "NONE"
    Public Const Default_Value_GatewayProcessor_OriginalImageRotation_cw90 As String = "CW90"
    Public Const Default_Value_GatewayProcessor_OriginalImageRotation_ccw90 As String = "CCW90"
    Public Const Default_Value_GatewayProcessor_OriginalImageRotation_180 As String = "180"
    Public Const Default_Value_GatewayProcessor_UseElectronicForViewable_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_UseElectronicForViewable_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_UseElectronicForPrintable_All As String = "ALL"
    Public Const Default_Value_GatewayProcessor_ViewableDownSamplePDFSource_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_ViewableDownSamplePDFSource_No As String = "NO"
    ''' <summary>
    ''' These are the same five strings as the OriginalImageRotation values above, declared
    ''' separately for this setting.
    ''' </summary>
    Public Const Default_Value_GatewayProcessor_ViewableRotation_Auto As String = "AUTO"
    Public Const Default_Value_GatewayProcessor_ViewableRotation_None As String = "NONE"
    Public Const Default_Value_GatewayProcessor_ViewableRotation_cw90 As String = "CW90"
    Public Const Default_Value_GatewayProcessor_ViewableRotation_ccw90 As String = "CCW90"
    Public Const Default_Value_GatewayProcessor_ViewableRotation_180 As String = "180"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowCopy_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowCopy_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowEdit_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowEdit_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalPrint_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalPrint_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalPrintHighResolution_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalPrintHighResolution_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalSave_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowLocalSave_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowModify_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowModify_No As String = "NO"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowWebFastView_Yes As String = "YES"
    Public Const Default_Value_GatewayProcessor_Viewable_PDF_AllowWebFastView_No As String = "NO"


    'Item Defined Attributes
    Public Const Item_Attrib_ItemName As String = "SYS_ATTR7"
    ''' <summary>
    ''' These are the lowest SYS_ATTR numbers in the class and carry no zero padding, so the key is
    ''' SYS_ATTR8 and not SYS_ATTR008.
    ''' </summary>
    Public Const Item_Attrib_ItemNumber As String = "SYS_ATTR8"
    Public Const Item_Attrib_Version As String = "SYS_ATTR9"
    Public Const Item_Attrib_Revision As String = "SYS_ATTR10"

    'ItemType Constants
    Public Const ItemType_Scope_System As Integer = 32
    ''' <summary>
    ''' Scope and status codes are distinct powers of two (scope 1, 2, 4, 32; status 1, 2, 4, 8). If
    ''' several are combined with Or, each can still be tested with And: Library Or Owner gives 5,
    ''' and 5 And ItemType_Scope_Company gives 0, so Company is absent.
    ''' </summary>
    Public Const ItemType_Scope_Library As Integer = 1
    Public Const ItemType_Scope_Company As Integer = 2
    Public Const ItemType_Scope_Owner As Integer = 4

    ''' <summary>
    ''' Numeric order does not follow the order written here: Draft is 1, Active 2, InActive 4 and
    ''' Deleted 8, so sorting by value yields that sequence.
    ''' </summary>
    Public Const ItemType_Status_Active As Integer = 2
    Public Const ItemType_Status_Deleted As Integer = 8
    Public Const ItemType_Status_Draft As Integer = 1
    Public Const ItemType_Status_InActive As Integer = 4

    'DORVODOR Proxy Log Flags 
    Public Const Log_Access_Action_TORVEDORDownload As Long = 128
    ''' <summary>
    ''' These Long flags are also single powers of two (TORVEDORDownload 128, Download 16, View 8).
    ''' View Or Download is 24, and 24 And 128 is 0, so a combined value still shows which actions
    ''' it holds.
    ''' </summary>
    Public Const Log_Access_Action_Download As Long = 16
    Public Const Log_Access_Action_View As Long = 8

    'DORVODOR Proxy Log Application Names
    Public Const Log_Application_AutoCAD As String = "TORVEDOR AutoCAD"
    ''' <summary>
    ''' These are display-style names with spaces, not the uppercase Default_Application_* keys. No
    ''' log name here matches the _Publish or _ShareDesign application keys.
    ''' </summary>
    Public Const Log_Application_FileSharing As String = "TORVEDOR File Sharing"
    Public Const Log_Application_GatewayProcessor As String = "TORVEDOR Gateway Processor"
    Public Const Log_Application_GatewayAdministrator As String = "TORVEDOR Gateway Administrator"

    'DORVODOR Proxy Log Action Types
    Public Const Log_Action_CheckIn As String = "TORVEDOR Check In"
    Public Const Log_Action_CheckOut As String = "TORVEDOR Check Out"
    ''' <summary>
    ''' Create, Access, Edit and Delete carry no TORVEDOR prefix, unlike the two check actions.
    ''' </summary>
    Public Const Log_Action_Create As String = "Create"
    Public Const Log_Action_Access As String = "Access"
    Public Const Log_Action_Edit As String = "Edit"
    Public Const Log_Action_Delete As String = "Delete"
    ''' <summary>
    ''' The constant named ReferenceOut holds the text Get, so its name and its stored text differ.
    ''' </summary>
    Public Const Log_Action_ReferenceOut As String = "Get"

    'DORVODOR Proxy Log Object Types
    Public Const Log_ObjectType_Library As String = "Library"
    ''' <summary>
    ''' These use the same text as the Default_Scope_* names, with Item added.
    ''' </summary>
    Public Const Log_ObjectType_Company As String = "Company"
    Public Const Log_ObjectType_Owner As String = "Owner"
    Public Const Log_ObjectType_Project As String = "Project"
    Public Const Log_ObjectType_Folder As String = "Folder"
    Public Const Log_ObjectType_Item As String = "Item"

    'Item text delimiter for prompts
    Public Const Prompt_Delimiter As String = "[Prompt]"

    'Encrypted Item that prompt was returned from
    Public Const Prompt_Return As String = "8inJ8KLoj3gBAtwX7tjR/Q=="

    'GetDefaultValue Error String
    Public Const TORVEDOR_GetDefaultValue_UserNotInRole As String = "User not found in specified roles."


    'TORVEDOR Design Types and Sources
    Public Const TORVEDOR_Design_Type_AutoCAD As String = "AutoCAD"
    ''' <summary>
    ''' The constant named LooseFile holds "File Sharing". That text equals neither the log
    ''' application name "TORVEDOR File Sharing" nor the key TORVEDOR_FILESHARING.
    ''' </summary>
    Public Const TORVEDOR_Design_Type_LooseFile As String = "File Sharing"

    ''' <summary>
    ''' xRef keeps its mixed case; under VB's default binary string comparison it does not equal
    ''' XREF or Xref.
    ''' </summary>
    Public Const TORVEDOR_Design_Source_AddFormat As String = "Add Format"
    Public Const TORVEDOR_Design_Source_Design As String = "Design"
    Public Const TORVEDOR_Design_Source_xRef As String = "xRef"
    'These sources implicitly set the design type to TORVEDOR_Design_Type_LooseFile
    Public Const TORVEDOR_Design_Source_FileSharing_PublishSheet As String = "Publish Sheet"
    ''' <summary>
    ''' This source text contains spaces and an ampersand; if written into XML, the ampersand has to
    ''' be escaped as &amp;amp;.
    ''' </summary>
    Public Const TORVEDOR_Design_Source_FileSharing_PublishSheetAndRootFile As String = "Publish & Share DWG"
    Public Const TORVEDOR_Design_Source_FileSharing_RootFile As String = "Share DWG"
    Public Const TORVEDOR_Design_Source_FileSharing_File As String = "Share File"
    Public Const TORVEDOR_Design_Source_FileSharing_Folder As String = "Share Folder"

    'LANLAREL Attr Type
    Public Const LANLAREL_Attrib_Type_Combo As String = "Combo"
    ''' <summary>
    ''' Attribute type names are mixed case, one word each, and are matched as text, so Integer and
    ''' INTEGER are different values.
    ''' </summary>
    Public Const LANLAREL_Attrib_Type_Date As String = "Date"
    Public Const LANLAREL_Attrib_Type_Double As String = "Double"
    Public Const LANLAREL_Attrib_Type_Integer As String = "Integer"
    Public Const LANLAREL_Attrib_Type_List As String = "List"
    Public Const LANLAREL_Attrib_Type_Text As String = "Text"

    'LANLAREL Folder Behavior
    Public Const LANLAREL_FolderContentChangeStyles_AllVersions As String = "AllVersions"
    ''' <summary>
    ''' Unlike the uppercase package values, these folder texts are mixed case: AllVersions,
    ''' CurrentVersion and Static.
    ''' </summary>
    Public Const LANLAREL_FolderContentChangeStyles_CurrentVersion As String = "CurrentVersion"
    Public Const LANLAREL_FolderContentChangeStyles_Static As String = "Static"

    ''' <summary>
    ''' None is also the text of LANLAREL_Entity_EntityType_None, so a bare None does not show which
    ''' group it belongs to.
    ''' </summary>
    Public Const LANLAREL_FolderVersionControlType_None As String = "None"
    Public Const LANLAREL_FolderVersionControlType_Revision As String = "Revision"
    Public Const LANLAREL_FolderVersionControlType_Version As String = "Version"

    'LANLAREL Entity Types
    Public Const LANLAREL_Entity_ContactPreference_Email As String = "Email"
    Public Const LANLAREL_Entity_ContactPreference_Fax As String = "Fax"

    ''' <summary>
    ''' Owner here is the same text as Default_Scope_Owner and Log_ObjectType_Owner.
    ''' GeneralContractor and SubContractor are single words without spaces.
    ''' </summary>
    Public Const LANLAREL_Entity_EntityType_Architect As String = "Architect"
    Public Const LANLAREL_Entity_EntityType_Customer As String = "Customer"
    Public Const LANLAREL_Entity_EntityType_GeneralContractor As String = "GeneralContractor"
    Public Const LANLAREL_Entity_EntityType_None As String = "None"
    Public Const LANLAREL_Entity_EntityType_Owner As String = "Owner"
    Public Const LANLAREL_Entity_EntityType_SubContractor As String = "SubContractor"
    Public Const LANLAREL_Entity_EntityType_User As String = "User"

    'LANLAREL Link Types (not extensible without changes to code)
    Public Const LANLAREL_Link_Type_RFI As String = "RFI"

    'LANLAREL Link Object Types (not extensible without changes to code)
    Public Const LANLAREL_Link_Object_Type_Company As String = "Company"
    ''' <summary>
    ''' Company, Folder, Item, Library and Owner reuse the log object type texts; Entity and Portal
    ''' appear only in this group.
    ''' </summary>
    Public Const LANLAREL_Link_Object_Type_Entity As String = "Entity"
    Public Const LANLAREL_Link_Object_Type_Folder As String = "Folder"
    Public Const LANLAREL_Link_Object_Type_Item As String = "Item"
    Public Const LANLAREL_Link_Object_Type_Library As String = "Library"
    Public Const LANLAREL_Link_Object_Type_Owner As String = "Owner"
    Public Const LANLAREL_Link_Object_Type_Portal As String = "Portal"
    Public Const LANLAREL_Link_Object_Type_Product As String = "Project"

    'LANLAREL Link Relationship
    Public Const LANLAREL_Link_Relationship_Parent As String = "Parent"
    Public Const LANLAREL_Link_Relationship_Child As String = "Child"

    'LANLAREL Status 
    Public Const LANLAREL_Status_Draft As String = "Draft"
    ''' <summary>
    ''' InActive keeps a capital A in the middle, as Manifest_Default_Status_InActive does, so
    ''' Inactive would not match under case-sensitive comparison.
    ''' </summary>
    Public Const LANLAREL_Status_Active As String = "Active"
    Public Const LANLAREL_Status_InActive As String = "InActive"
    Public Const LANLAREL_Status_Deleted As String = "Deleted"
    ''' <summary>
    ''' These values keep an underscore inside ("UnderChange_Available"), while
    ''' LANLAREL_UnderChangeStatus_* below run the words together ("UnderChangeAvailable"). The two sets
    ''' do not hold the same strings.
    ''' </summary>
    Public Const LANLAREL_Status_UnderChange_Available As String = "UnderChange_Available"
    Public Const LANLAREL_Status_UnderChange_Unavailable As String = "UnderChange_Unavailable"

    'LANLAREL UnderChangeStatus
    Public Const LANLAREL_UnderChangeStatus_NotUnderChange As String = "NotUnderChange"
    ''' <summary>
    ''' NotUnderChange has no counterpart among the LANLAREL_Status_UnderChange_* values above,
    ''' which cover only the two states under change.
    ''' </summary>
    Public Const LANLAREL_UnderChangeStatus_UnderChangeAvailable As String = "UnderChangeAvailable"
    Public Const LANLAREL_UnderChangeStatus_UnderChangeUnavailable As String = "UnderChangeUnavailable"

    'Sub-manifest Files Constants

    'Sub-manifest Files AddFormat FormatType  elements
    Public Const Manifest_AddFormat_FormatType_Electronic As String = "Electronic"
    ''' <summary>
    ''' MarkUp has a capital U; Markup would not match under case-sensitive comparison.
    ''' </summary>
    Public Const Manifest_AddFormat_FormatType_MarkUp As String = "MarkUp"

    'Sub-manifest Files Default Status  elements
    Public Const Manifest_Default_Status_Active As String = "Active"
    ''' <summary>
    ''' These are the same words as the Default_Value_Status_* group in mixed case, and unlike
    ''' LANLAREL_Status_* they include Prompt.
    ''' </summary>
    Public Const Manifest_Default_Status_Deleted As String = "Deleted"
    Public Const Manifest_Default_Status_Draft As String = "Draft"
    Public Const Manifest_Default_Status_InActive As String = "InActive"
    Public Const Manifest_Default_Status_Prompt As String = "Prompt"

    'Sub-manifest Files ItemType element
    Public Const Manifest_ItemType_RFI As String = "SYS_ITEMTYPE_RFI"

    'DORVODOR Proxy Report Names
    Public Const DORVODOR_Report_ExceptionTotals As String = "ExceptionTotals"
    ''' <summary>
    ''' Report names are single words with no spaces. Only ExceptionTotals has both a plain form and
    ''' a ByVersion form.
    ''' </summary>
    Public Const DORVODOR_Report_ExceptionTotalsByVersion As String = "ExceptionTotalsByVersion"
    Public Const DORVODOR_Report_FileSharingTransactionByVersion As String = "FileSharingTransactionByVersion"
    Public Const DORVODOR_Report_PopularDownloads As String = "PopularDownloads"
    Public Const DORVODOR_Report_TransactionsByUser As String = "TransactionsByUser"

    'DORVODOR remoting services: the URI of each well-known object under the server URL
    Public Const DORVODOR_Service_LANLAREL As String = "LANLAREL.rem"
    ''' <summary>
    ''' Each service name is relative, with no leading slash, so joining it to a base URL needs a
    ''' slash between the two unless the base already ends with one.
    ''' </summary>
    Public Const DORVODOR_Service_FileUpload As String = "FileUpload.rem"
    Public Const DORVODOR_Service_FileDownload As String = "FileDownload.rem"

End Class

''' <summary>
''' Holds the proxy connection settings. The three string setters store a value, and set IsDirty,
''' only when the trimmed text differs from what is held, so assigning " host " over "host" changes
''' nothing. IsDirty is never cleared by those setters; a caller clears it or calls ClearAll.
''' Because the class is Serializable, runtime serialization copies all the private fields, bIsDirty
''' included.
''' </summary>
<Serializable()> Public Class DORVODOR_ProxySettings
    ''' <summary>
    ''' The string fields start as empty strings, not Nothing, so the setters' comparisons and the
    ''' Trim in ValidProxySettings work before any assignment.
    ''' </summary>
    Private sPassword As String = ""
    Private iPort As Integer = 0
    Private sURL As String = ""
    Private sUserName As String = ""

    ''' <summary>
    ''' This flag becomes True once any setter stores a different value and stays True until
    ''' something sets it False.
    ''' </summary>
    Private bIsDirty As Boolean = False

    Public Property Password() As String
        Get
            Return sPassword
        End Get
        Set(ByVal Value As String)
            ' The comparison is made against the trimmed input, so a difference in whitespace
            ' alone neither stores nor marks the object dirty. Value must not be Nothing: calling
            ' Trim on Nothing raises NullReferenceException before any state changes.
            If sPassword <> Value.Trim Then
                sPassword = Value.Trim
                ' The flag is set through the property rather than the field; the effect is the
                ' same, since the IsDirty setter only stores its value.
                IsDirty = True
            End If
        End Set
    End Property

    Public Property Port() As Integer
        Get
            Return iPort
        End Get
        Set(ByVal Value As Integer)
            ' This is plain equality with no range check, so 0, negative numbers and numbers above
            ' the valid port range are all stored as given.
            If iPort <> Value Then
                iPort = Value
                IsDirty = True
            End If
        End Set
    End Property

    Public Property URL() As String
        Get
            Return sURL
        End Get
        Set(ByVal Value As String)
            ' URL follows the same trim-and-compare rule as Password. A URL of only spaces is
            ' therefore stored as an empty string, which ValidProxySettings then reports as not
            ' valid.
            If sURL <> Value.Trim Then
                sURL = Value.Trim
                IsDirty = True
            End If
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return sUserName
        End Get
        Set(ByVal Value As String)
            ' UserName follows the same rule as Password and URL, and Nothing raises
            ' NullReferenceException here as well.
            If sUserName <> Value.Trim Then
                sUserName = Value.Trim
                IsDirty = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' The property is writable from outside so a caller can clear the flag after saving or force
    ''' it on; setting it has no other effect.
    ''' </summary>
    Public Property IsDirty() As Boolean
        Get
            Return bIsDirty
        End Get
        Set(ByVal Value As Boolean)
            bIsDirty = Value
        End Set
    End Property

    ''' <summary>
    ''' Only URL decides the result; Port, UserName and Password are ignored, so a URL with port 0
    ''' and no credentials still counts as valid. For example, setting URL to "   " stores "" and
    ''' gives False, while setting it to "srv" gives True.
    ''' </summary>
    Public ReadOnly Property ValidProxySettings() As Boolean
        Get
            ' Through this class's members URL cannot be Nothing: the field starts as "" and the
            ' setter throws on Nothing, so this Trim cannot fail.
            If URL.Trim = "" Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

    ''' <summary>
    ''' ClearAll resets each value through its property, and each property marks the object dirty
    ''' when the old value differs. For example, with Port at 8080, Port = 0 sets IsDirty to True,
    ''' and the last line sets it back to False, so IsDirty is False when ClearAll returns.
    ''' </summary>
    Public Sub ClearAll()
        Password = ""
        Port = 0
        URL = ""
        UserName = ""
        ' This line must stay last, because each assignment before it can set IsDirty back to
        ' True.
        IsDirty = False
    End Sub
End Class

''' <summary>
''' Plain holder for the signed-in user's details. Unlike DORVODOR_ProxySettings, values are stored
''' exactly as given: untrimmed, with Nothing accepted, and with no change tracking. Every field
''' starts as Nothing rather than an empty string.
''' </summary>
<Serializable()> Public Class DORVODOR_UserInfo
    ''' <summary>
    ''' Code reading these fields before they are assigned must handle Nothing. VB's = treats
    ''' Nothing as equal to "", but calling a method such as Trim on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
    Private sAuthorizationHash As String
    Private sMachineName As String
    Private sNetworkUserName As String
    Private sUserName As String
    Private sUserPassword As String

    Public Property AuthorizationHash() As String
        Get
            Return sAuthorizationHash
        End Get
        Set(ByVal Value As String)
            ' The value is stored as given, with no hashing or checking here, so AuthorizationHash
            ' holds whatever text the caller supplies.
            sAuthorizationHash = Value
        End Set
    End Property

    Public Property MachineName() As String
        Get
            Return sMachineName
        End Get
        Set(ByVal Value As String)
            sMachineName = Value
        End Set
    End Property

    Public Property NetworkUserName() As String
        Get
            Return sNetworkUserName
        End Get
        Set(ByVal Value As String)
            sNetworkUserName = Value
        End Set
    End Property

    Public Property UserName() As String
        Get
            Return sUserName
        End Get
        Set(ByVal Value As String)
            sUserName = Value
        End Set
    End Property

    Public Property UserPassword() As String
        Get
            Return sUserPassword
        End Get
        Set(ByVal Value As String)
            ' This value is kept apart from DORVODOR_ProxySettings.Password; setting one does not
            ' change the other.
            sUserPassword = Value
        End Set
    End Property

End Class
