Imports System.IO
Imports AutoCAD_Installer
Imports DFMcore

Public Class InstallerTests
    ' The RegAsm stand-in's entry for QuateNo.TORVEDOR_AutoCAD, read from Mono's registry file: a process
    ' keeps the registry keys it has read in memory and does not see another process delete them.
    Private Shared ReadOnly sProgIdEntry As String = Path.Combine(Environment.GetEnvironmentVariable("HOME"), ".mono/registry/CurrentUser/software/classes/quateno.torvedor_autocad/values.xml")

    ''' <summary>
    ''' Starts the installer in a fresh working folder that holds a CAD folder where it looks for one,
    ''' accepts the EULA, runs oAction on the main window, then closes it. Returns the CAD folder.
    ''' </summary>
    Private Shared Function RunInstaller(ByVal oAction As Action(Of frmInstaller)) As String
        Dim sCad As String = Path.Combine(UseFreshFolder(), "AutoCAD 2007")
        Directory.CreateDirectory(Path.Combine(sCad, "Support"))
        File.WriteAllText(Path.Combine(sCad, "acad.exe"), "")
        OnNextForm(Of frmEULA)(Sub(e)
                                   e.chkAgree.Checked = True
                                   e.btnNext.PerformClick()
                                   OnNextForm(Of frmInstaller)(Sub(f)
                                                                   oAction(f)
                                                                   f.Close()
                                                               End Sub)
                               End Sub)
        Using oInstaller As New frmInstaller
            oInstaller.ShowDialog()
        End Using
        Return sCad
    End Function

    ''' <summary>
    ''' Clicks oButton and answers the alerts it shows with the captions given, in turn; an alert without
    ''' the next caption gets its first button. Returns the alerts' titles.
    ''' </summary>
    Private Shared Function Click(ByVal oButton As Button, ByVal ParamArray aAnswers() As String) As String
        Dim sTitles As String = ""
        Dim iAnswer As Integer = 0
        Dim oAnswer As Action(Of frmShowAlert) = Nothing
        oAnswer = Sub(a)
                      sTitles &= a.Text & ";"
                      Dim oButtonToClick As Button = a.btn1
                      For Each oBtn As Button In {a.btn1, a.btn2, a.btn3}
                          If oBtn.Text = aAnswers(iAnswer) Then oButtonToClick = oBtn
                      Next
                      If oButtonToClick.Text = aAnswers(iAnswer) Then iAnswer += 1
                      If iAnswer < aAnswers.Length Then OnNextForm(oAnswer)
                      oButtonToClick.PerformClick()
                  End Sub
        OnNextForm(oAnswer)
        oButton.PerformClick()
        Return sTitles
    End Function

    <Fact>
    Public Sub InstallPutsEveryFileInPlaceAndRegistersQuateNo()
        Dim sTitles As String = ""
        Dim sCad As String = RunInstaller(Sub(f) sTitles = Click(f.btnInstall, "OK"))
        Assert.Equal("Installation Complete;", sTitles)
        For Each sFile As String In {"DFMcore.dll", "PelnoRa.dll", "DevExpress.XtraTreeList3.dll", "ICSharpCode.SharpZipLib.dll", "System.Resources.Extensions.dll", "Support/acad.lsp"}
            Assert.True(File.Exists(Path.Combine(sCad, sFile)), sFile)
        Next
        Dim sInstalled As String = Path.GetFullPath("C:\TORVEDOR Storage\TORVEDOR Install\QuateNo.dll")
        Assert.True(File.Exists(sInstalled))
        Assert.Contains(">" & sInstalled.Replace("\", "/") & "<", File.ReadAllText(sProgIdEntry))
        ' RegAsm fails on a file that is not an assembly (the CAD folder's empty acad.exe), and
        ' registering and unregistering report the failure.
        Assert.False(New AI_Functions().RegisterAssembly(Path.Combine(sCad, "acad.exe")))
        Assert.False(New AI_Functions().UnRegisterAssembly(Path.Combine(sCad, "acad.exe")))
    End Sub

    <Fact>
    Public Sub ReinstallReplacesItsOwnAcadLspAndAsksAboutACustomisedOne()
        Dim sTitles As String = ""
        Dim sCad As String = RunInstaller(Sub(f)
                                              Click(f.btnInstall, "OK")
                                              sTitles = Click(f.btnInstall, "OK")
                                              File.AppendAllText(Path.Combine(f.lblInstallDir.Text, "Support/acad.lsp"), "(princ ""mine"")")
                                              sTitles &= Click(f.btnInstall, "Replace Anyway", "OK")
                                          End Sub)
        Assert.Equal("Installation Complete;Customization Found;Installation Complete;", sTitles)
        Dim aLsp() As String = Directory.GetFiles(Path.Combine(sCad, "Support"), "acad.*.lsp")
        Assert.Contains("(princ ""mine"")", File.ReadAllText(aLsp.Single()))
        Assert.DoesNotContain("mine", File.ReadAllText(Path.Combine(sCad, "Support/acad.lsp")))
    End Sub

    <Fact>
    Public Sub UninstallRemovesTheFilesAndTheRegistration()
        Dim sTitles As String = ""
        Dim sCad As String = RunInstaller(Sub(f)
                                              Click(f.btnInstall, "OK")
                                              sTitles = Click(f.btnUninstall, "OK")
                                          End Sub)
        Assert.Equal("Uninstallation Complete;", sTitles)
        Assert.Equal({"acad.exe"}, Directory.GetFiles(sCad, "*", SearchOption.AllDirectories).Select(Function(s) Path.GetFileName(s)))
        Assert.False(File.Exists(Path.GetFullPath("C:\TORVEDOR Storage\TORVEDOR Install\QuateNo.dll")))
        Assert.False(File.Exists(sProgIdEntry))
    End Sub
End Class
