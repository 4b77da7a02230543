''' <summary>
''' Holds the names of resources embedded in the installer assembly, split into files that are
''' written out and images shown in the forms. Each value is passed to the AI_Functions resource
''' helpers. Those helpers put the executing assembly's name and a dot in front of it to find the
''' manifest resource. SaveEmbeddedFile also uses the same value as the name of the file it writes
''' in the target folder. So each value must match its embedded resource name exactly, and it also
''' becomes the name of the file on disk.
''' </summary>
Friend Class AI_Constants

	''' <summary>
	''' The resource lookup compares names exactly, case included, so a value that differs from the
	''' embedded name only by case finds no stream. The helpers then return False, return an empty
	''' string or throw.
	''' </summary>
	Friend Const UI_Embedded_File_acad_lsp As String = "acad.lsp"
	Friend Const UI_Embedded_File_DevExpress_Data3_dll As String = "DevExpress.Data3.dll"
	Friend Const UI_Embedded_File_DevExpress_Utils3_dll As String = "DevExpress.Utils3.dll"
	Friend Const UI_Embedded_File_DevExpress_XtraEditors3_dll As String = "DevExpress.XtraEditors3.dll"
	Friend Const UI_Embedded_File_DevExpress_XtraTreeList3_dll As String = "DevExpress.XtraTreeList3.dll"
	Friend Const UI_Embedded_File_torvedor_mns As String = "torvedor.mns"
	Friend Const UI_Embedded_File_QuateNo_dll As String = "QuateNo.dll"
	Friend Const UI_Embedded_File_quateNo_dvb As String = "quateNo.dvb"
	Friend Const UI_Embedded_File_DFMcore_dll As String = "DFMcore.dll"
	Friend Const UI_Embedded_File_dfp_mns As String = "dfp.mns"
	Friend Const UI_Embedded_File_PelnoRa_dll As String = "PelnoRa.dll"
	''' <summary>
	''' The spaces and the comma are part of the value, and both the resource lookup and any saved
	''' file name use it exactly as written.
	''' </summary>
	Friend Const UI_Embedded_File_EULA As String = "GARVADOR SYSTEMS INC, TORVEDOR Client.rtf"
	''' <summary>
	''' The .txt entry shares its base name with the .rtf entry above, but the two are separate
	''' resources and each is looked up on its own.
	''' </summary>
	Friend Const UI_Embedded_File_EULAtxt As String = "GARVADOR SYSTEMS INC, TORVEDOR Client.txt"
	Friend Const UI_Embedded_File_Xceed_Compression_dll As String = "Xceed.Compression.dll"
	Friend Const UI_Embedded_File_Xceed_FileSystem_dll As String = "Xceed.FileSystem.dll"
	Friend Const UI_Embedded_File_Xceed_Zip_dll As String = "Xceed.Zip.dll"
    ''' <summary>
    ''' These names without the 3 suffix are resources separate from the similarly named entries
    ''' near the top, and each needs its own embedded file.
    ''' </summary>
    Friend Const UI_Embedded_File_DevExpress_Utils_dll As String = "DevExpress.Utils.dll"
    Friend Const UI_Embedded_File_DevExpress_XtraEditors_dll As String = "DevExpress.XtraEditors.dll"
    Friend Const UI_Embedded_File_DevExpress_XtraTreeList_dll As String = "DevExpress.XtraTreeList.dll"
    Friend Const UI_Embedded_File_Xceed_Compression_xml As String = "Xceed.Compression.xml"
    Friend Const UI_Embedded_File_Xceed_FileSystem_xml As String = "Xceed.FileSystem.xml"
    Friend Const UI_Embedded_File_Xceed_Zip_xml As String = "Xceed.Zip.xml"
    ''' <summary>
    ''' Shipped in the place of the three Xceed files: the zip library, and the files that the core
    ''' library needs at run time which the runtime here does not hold.
    ''' </summary>
    Friend Const UI_Embedded_File_SharpZipLib_dll As String = "ICSharpCode.SharpZipLib.dll"
    Friend Const UI_Embedded_File_System_Resources_Extensions_dll As String = "System.Resources.Extensions.dll"
    Friend Const UI_Embedded_File_System_Memory_dll As String = "System.Memory.dll"
    Friend Const UI_Embedded_File_System_Runtime_CompilerServices_Unsafe_dll As String = "System.Runtime.CompilerServices.Unsafe.dll"
    Friend Const UI_Embedded_File_Microsoft_VisualBasic_Compatibility_dll As String = "Microsoft.VisualBasic.Compatibility.dll"

    '==================================================================================================================================================================================================================================================================
    ' non-file embedded files (such as images)
    Friend Const UI_Embedded_UI_FormBackgroundImage As String = "BackdropTexture.gif"
    Friend Const UI_Embedded_UI_Stationary As String = "GarvadorStationary.gif"
    ''' <summary>
    ''' The .ico entry is read through GetEmbeddedImage just like the .gif entries, so
    ''' Image.FromStream must be able to decode it.
    ''' </summary>
    Friend Const UI_Embedded_UI_DFMlogo As String = "TORVEDOR_logo.ico"
    Friend Const UI_Embedded_UI_MainGraphic As String = "MainInstallerGraphic.gif"


End Class
