''' <summary>
''' The program reads LB_INST.INI and starts the installers beside its start file
''' (Application.StartupPath), which under dotnet test is the test host's folder. So a test that needs
''' them runs again, through Main, in a process started from this folder, where the build puts the
''' program with its INI file and the stand-in installers.
''' </summary>
Public Class SetupTests
    Private Shared ReadOnly strBin As String = Path.GetDirectoryName(GetType(SetupTests).Assembly.Location)

    Public Shared Function Main(ByVal args() As String) As Integer
        Try
            GetType(SetupTests).GetMethod(args(0)).Invoke(New SetupTests, args.Skip(1).ToArray())
            Return 0
        Catch ex As Reflection.TargetInvocationException
            Console.Error.WriteLine(ex.InnerException)
            Return 1
        End Try
    End Function

    ''' <summary>
    ''' True in the process started from this folder; elsewhere runs the test in such a process.
    ''' </summary>
    Private Shared Function Beside(ByVal ParamArray args() As String) As Boolean
        If Application.StartupPath = strBin Then Return True
        Dim psi As New ProcessStartInfo("mono", String.Join(" ", {GetType(SetupTests).Assembly.Location}.Concat(args).Select(Function(s) """" & s & """")))
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        Using p As Process = Process.Start(psi)
            ' A message box would wait for ever.
            If Not p.WaitForExit(60000) Then p.Kill()
            Assert.True(p.HasExited AndAlso p.ExitCode = 0, p.StandardError.ReadToEnd())
        End Using
        Return False
    End Function

    <Fact>
    Public Sub IniFileReadsCountsAndSections()
        Dim strDir As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDir)
        File.WriteAllText(Path.Combine(strDir, "LB_INST.INI"), String.Join(vbCrLf,
            "[DIR_COUNT]", "1=2", "[OS_LIST]", "; comment", "2=Beta (64-bit)", "1=Alpha (32-bit)", "2=Again"))
        ' The program joins folder and file name with a backslash.
        Dim objIniFile As New IniFile(strDir & "\" & "LB_INST.INI")
        Assert.Equal(2, objIniFile.GetInt32("dir_count", "1", 0))
        Assert.Equal(-1, objIniFile.GetInt32("OS_COUNT", "1", -1))
        Assert.Equal({"2", "1"}, objIniFile.GetSectionValues("OS_LIST").Keys)
        Assert.Equal({"Beta (64-bit)", "Alpha (32-bit)"}, objIniFile.GetSectionValues("OS_LIST").Values)
        Assert.Empty(objIniFile.GetSectionValues("INSTALL_DIR_LIST"))
        Directory.Delete(strDir, True)
    End Sub

    ''' <summary>
    ''' frmMain takes a given OS name and bitness in place of the machine's and shows the OS entry
    ''' that the shipped LB_INST.INI gives for them, with its default and alternate directories.
    ''' </summary>
    <Theory>
    <InlineData("Microsoft Windows 7 Professional", "64", "Windows 7 (64-bit)|WIN7_64|WIN7_32|WINXP_32")>
    <InlineData("Unix", "64", "Other OS (64-bit)|WIN7_64|WIN7_32|NONE")>
    Public Sub PicksOSEntryAndDirectories(ByVal strName As String, ByVal strBitness As String, ByVal strExpected As String)
        If Not Beside(NameOf(PicksOSEntryAndDirectories), strName, strBitness, strExpected) Then Return
        Using frm As New frmMain
            frm.System_OS_Name = strName
            frm.System_OS_Bitness = CInt(strBitness)
            frm.ParmsPassed = True
            frm.Show()
            Application.DoEvents()
            Assert.Equal(strExpected, String.Join("|", {"lblOS", "lblDfltInstall", "lblAltInstall1", "lblAltInstall2"}.Select(Function(s) frm.Controls(s).Text)))
        End Using
    End Sub

    <Fact>
    Public Sub DialogStartsInstallerOfChosenDirectory()
        If Not Beside(NameOf(DialogStartsInstallerOfChosenDirectory)) Then Return
        For Each strDir As String In {"WIN7_64", "WIN7_32", "WINXP_32"}
            File.Delete(Path.Combine(strBin, strDir, "started.txt"))
        Next
        Dim dlgD As New dlgDefault
        dlgD.OSName = "WIN7_64"
        ClickOK(dlgD)
        Dim dlgA As New dlgAlternate
        dlgA.Alt1OSName = "WIN7_32"
        dlgA.Alt2OSName = "WINXP_32"
        dlgA.NumberOfAlternateInstalls = 2
        dlgA.Show()
        CType(dlgA.Controls("rbAlt2"), RadioButton).Checked = True
        ClickOK(dlgA)
        Assert.Equal("Setup.exe started from " & Path.Combine(strBin, "WIN7_64"), Started("WIN7_64"))
        Assert.Equal("Setup.exe started from " & Path.Combine(strBin, "WINXP_32"), Started("WINXP_32"))
    End Sub

    Private Shared Sub ClickOK(ByVal dlg As Form)
        dlg.Show()
        CType(dlg.Controls.Find("OK_Button", True)(0), Button).PerformClick()
        Assert.Equal(DialogResult.OK, dlg.DialogResult)
    End Sub

    ''' <summary>
    ''' What the stand-in installer wrote in started.txt in the folder it was started from.
    ''' </summary>
    Private Shared Function Started(ByVal strDir As String) As String
        Dim strFile As String = Path.Combine(strBin, strDir, "started.txt")
        For i As Integer = 1 To 300
            If File.Exists(strFile) AndAlso File.ReadAllText(strFile) <> "" Then Return File.ReadAllText(strFile)
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function
End Class
