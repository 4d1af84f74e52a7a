' Stand-in for the installer's Setup.exe in each install folder of the media (004_Setup starts
' <folder>\Setup.exe): it says which folder it was started from, on the console and in
' started.txt in that folder, and installs nothing.
Module SetupStandIn
    Sub Main()
        ' The launcher gives a Windows path; under Mono its '\' stay in the program's location.
        Dim strExe As String = System.Reflection.Assembly.GetEntryAssembly().Location
        Dim strDir As String = System.IO.Path.GetDirectoryName(strExe.Replace("\"c, System.IO.Path.DirectorySeparatorChar))
        Dim strText As String = "Setup.exe started from " & strDir
        System.Console.WriteLine(strText)
        System.IO.File.WriteAllText(System.IO.Path.Combine(strDir, "started.txt"), strText)
    End Sub
End Module
