' Stand-in for the .NET Framework's RegAsm.exe, which Mono does not have. The installer looks for
' RegAsm.exe in the runtime folder (RuntimeEnvironment.GetRuntimeDirectory(), /usr/lib/mono/4.5
' here) and runs it as
'
'   RegAsm.exe <assembly> /codebase       records each public class of the assembly
'   RegAsm.exe <assembly> /unregister     removes them again
'
' Each class is recorded under HKEY_CURRENT_USER\Software\Classes\<ProgId> (its ProgId attribute,
' else its full name): the class name, the assembly's full name and its path (CodeBase). Mono keeps
' this registry in files under ~/.mono/registry. There is no COM here: nothing else is written.

Module RegAsm

    Function Main(ByVal args() As String) As Integer
        Dim sFile As String = System.IO.Path.GetFullPath(args(0))
        Dim oAssembly As System.Reflection.Assembly = System.Reflection.Assembly.LoadFrom(sFile)
        For Each oType As Type In oAssembly.GetExportedTypes()
            If oType.IsClass AndAlso Not oType.IsAbstract Then
                Dim sKey As String = "Software\Classes\" & System.Runtime.InteropServices.Marshal.GenerateProgIdForType(oType)
                If Array.IndexOf(args, "/unregister") >= 0 Then
                    Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree(sKey, False)
                Else
                    Using oKey As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(sKey)
                        oKey.SetValue("", oType.FullName)
                        oKey.SetValue("Assembly", oAssembly.FullName)
                        oKey.SetValue("CodeBase", sFile)
                    End Using
                End If
            End If
        Next
        Return 0
    End Function

End Module
