' Acts as a setup launcher. It reads LB_INST.INI from the application folder, builds a table of
' install directories and a table of OS entries (each naming one default and up to two alternate
' directories), picks the entry that fits the running OS, and shows it on the form's labels. When
' the form is shown, control passes through LoadIniData (counts, sections, CreateInstDirArray,
' then CreateOSArray), then SetOS, which sets OSIdx, then SetInstallDirs, which resolves directory
' names into InstDir values. The arrays aryInstDirs and aryOS and the index OSIdx are shared by
' every later handler. The buttons either start Setup.exe in an alternate directory or run the
' InstallDance dialog loop.
Imports System.IO

Public Class frmMain

    ''' <summary>
    ''' Serves both as the program started inside an alternate directory and as the caption of the
    ''' "unable to select" message box.
    ''' </summary>
    Private Const SETUP_FILE_NAME As String = "Setup.exe"
    Private Const INI_FILE_NAME As String = "LB_INST.INI"


    Private Const DIR_COUNT As String = "DIR_COUNT"
    Private Const OS_COUNT As String = "OS_COUNT"
    Private Const ID_STRING_WILD_CARD As String = "*"    ' This is how the registered OS says "I will take anything".
    ' This allows the install to ... take anything (e.g., even if the OS is not supported) and use the OSName in the INI
    ' file to provide a user friendly OS text... in case of room for the OS to be installed on.

    Private Const ALT_INSTALL_NONE As String = "NONE"
    ''' <summary>
    ''' Only the first two pieces of a comma-separated ALTERNATE_INSTALL_DIRS value are used.
    ''' </summary>
    Private Const ALT_INSTALL_DIR_SEP As String = ","

    ''' <summary>
    ''' Entries in these sections are paired by position, not by key, so the n-th entry of each OS
    ''' section describes the same OS.
    ''' </summary>
    Private Const INI_DIR_SECTION As String = "INSTALL_DIR_LIST"
    Private Const INI_DIR_DESCR As String = "INSTALL_DECSCR"
    Private Const INI_OS_SECTION As String = "OS_LIST"
    Private Const INI_OS_ID_SECTION As String = "OS_ID_STRING"
    Private Const INI_DEFAULT_SECTION As String = "DEFAULT_INSTALL_DIRS"
    Private Const INI_ALT_SECTION As String = "ALTERNATE_INSTALL_DIRS"

    Enum BITNESS
        BITNESS__NOT_SET
        BITNESS_32
        BITNESS_64
    End Enum

    ''' <summary>
    ''' Pairs a directory name with the text shown to the user for it.
    ''' </summary>
    Structure InstDir
        Dim InstDirName As String
        Dim InstDirDesc As String
    End Structure


    ''' <summary>
    ''' The *Name fields hold the raw INI text, and the InstDir fields are filled by matching those
    ''' names against aryInstDirs. An InstDir whose InstDirName is Nothing means no directory
    ''' matched.
    ''' </summary>
    Structure OS
        Dim OSName As String
        Dim OSIDString As String
        Dim DfltInstDirName As String
        Dim AltInstDirName1 As String
        Dim AltInstDirName2 As String

        Dim DfltInstDir As InstDir
        Dim AltInstDir1 As InstDir
        Dim AltInstDir2 As InstDir

        Dim OSInstallPath As String
    End Structure


    ' Operate in simulation mode
    Public System_OS_Name As String = vbNullString
    ''' <summary>
    ''' SetOS compares this as text ("32" or "64") against OSName, so each OS_LIST name must contain
    ''' those digits.
    ''' </summary>
    Public System_OS_Bitness As Integer = 0
    ''' <summary>
    ''' When True, frmSetup_Shown keeps the System_OS_Name and System_OS_Bitness values already set
    ''' on the form instead of reading them from the machine.
    ''' </summary>
    Public ParmsPassed As Boolean = False

    Dim strAppPath As String = vbNullString

    Dim objIniFile As IniFile

    Dim OSCnt As Integer = -1
    Dim InstallDirCnt As Integer = -1
    Dim aryInstDirs() As InstDir
    Dim aryOS() As OS
    ''' <summary>
    ''' Index into aryOS, set by SetOS or by the simulate dialog and read by every button handler
    ''' and InstallDance.
    ''' </summary>
    Dim OSIdx As Integer


    Private Sub GetInstallDirCount()
        ' LoadIniData terminates the application if this count comes back below 1.
        InstallDirCnt = objIniFile.GetInt32(DIR_COUNT, "1", 0)
    End Sub


    Private Sub GetOSCount()
        OSCnt = objIniFile.GetInt32(OS_COUNT, "1", 0)
    End Sub

    ''' <summary>
    ''' The dictionary is passed ByRef so the caller's variable receives it. A count mismatch ends
    ''' the process with End; for example, DIR_COUNT=3 with only two entries in the section stops
    ''' the program here.
    ''' </summary>
    Private Sub LoadDic(ByRef dic As Dictionary(Of String, String), dirSectionName As String, cntCheck As Integer)
        dic = objIniFile.GetSectionValues(dirSectionName)
        If dic.Count <> cntCheck Then
            MessageBox.Show("Incorrect INI file. Application will be terminated.", "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

    End Sub


    Private Sub CreateInstDirArray(dicInstallDir As Dictionary(Of String, String), _
                                   dicInstallDesc As Dictionary(Of String, String))

        ' Note: don't need to call dicInstallDesc.Count because we already check earlier when comparing
        ' dicInstallDir.Count against InstallDirCnt
        If (dicInstallDir.Count = dicInstallDesc.Count) = False Then
            Exit Sub
        End If

        ' Names and descriptions are paired by position in each dictionary's Values sequence, so
        ' the n-th name takes the n-th description and the keys are ignored.
        ReDim aryInstDirs(dicInstallDir.Count - 1)
        For i As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
            aryInstDirs(i).InstDirName = dicInstallDir.Values.ElementAtOrDefault(i)
            ' Note that all '_' symbols are replaces with a ' ' (space), so the end-user doesn't see the '_'
            aryInstDirs(i).InstDirDesc = dicInstallDesc.Values.ElementAtOrDefault(i).Replace("_", " ")
        Next i


    End Sub


    Private Sub CreateOSArray(dicOSList As Dictionary(Of String, String), _
                              dicOSIDString As Dictionary(Of String, String), _
                              dicDfltInstallDir As Dictionary(Of String, String), _
                              dicAltInstallDir As Dictionary(Of String, String))

        ' All four OS sections must have the same count, otherwise the method returns before aryOS
        ' is allocated.
        If dicOSList.Count <> dicOSIDString.Count Then
            Exit Sub
        End If

        If dicOSList.Count <> dicDfltInstallDir.Count Then
            Exit Sub
        End If

        If dicOSList.Count <> dicAltInstallDir.Count Then
            Exit Sub
        End If

        ReDim aryOS(dicOSList.Count - 1)
        For i As Integer = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)
            With aryOS(i)
                .OSName = dicOSList.Values.ElementAtOrDefault(i)
                .OSIDString = dicOSIDString.Values.ElementAtOrDefault(i)
                .DfltInstDirName = dicDfltInstallDir.Values.ElementAtOrDefault(i)
                ' Both alternates start as the literal "NONE", which stays in place unless the INI
                ' value supplies names.
                .AltInstDirName1 = ALT_INSTALL_NONE
                .AltInstDirName2 = ALT_INSTALL_NONE

                Dim tmpAltDir As String = dicAltInstallDir.Values.ElementAtOrDefault(i)
                If tmpAltDir = ALT_INSTALL_NONE Then
                    Continue For
                End If
                ' Example: "DirA" gives AltInstDirName1 = DirA and leaves AltInstDirName2 = NONE.
                If tmpAltDir.Contains(ALT_INSTALL_DIR_SEP) = False Then
                    .AltInstDirName1 = tmpAltDir
                    Continue For
                End If

                ' Example: "DirA, DirB,DirC" gives DirA and " DirB"; the third piece is dropped,
                ' and the later trimmed comparison removes the space.
                Dim tmpAryAltDirs() = tmpAltDir.Split(ALT_INSTALL_DIR_SEP)
                .AltInstDirName1 = tmpAryAltDirs(0)
                .AltInstDirName2 = tmpAryAltDirs(1)

            End With
        Next i

        ' At this point the loadup of .OSName, .OSIDString, and .DfltInstDir was successful
        ' so this section cycles through the OS list and populates the *actual* install default var
        For i As Integer = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)
            ' This needs aryInstDirs to be built already, which is why LoadIniData calls
            ' CreateInstDirArray first. The comparison is trimmed and upper-cased, and a field
            ' keeps the last matching directory because the loop never exits early.
            For j As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
                With aryOS(i)
                    If Trim(.DfltInstDirName).ToUpper = Trim(aryInstDirs(j).InstDirName).ToUpper Then
                        .DfltInstDir = aryInstDirs(j)
                    End If
                    If Trim(.AltInstDirName1).ToUpper = Trim(aryInstDirs(j).InstDirName).ToUpper Then
                        .AltInstDir1 = aryInstDirs(j)
                    End If
                    If Trim(.AltInstDirName2).ToUpper = Trim(aryInstDirs(j).InstDirName).ToUpper Then
                        .AltInstDir2 = aryInstDirs(j)
                    End If
                End With
            Next
        Next

    End Sub


    Private Sub LoadIniData()

        Dim dicInstallDir As Dictionary(Of String, String) = Nothing
        Dim dicinstallDesc As Dictionary(Of String, String) = Nothing
        Dim dicOSList As Dictionary(Of String, String) = Nothing
        Dim dicOSIDString As Dictionary(Of String, String) = Nothing
        Dim dicDfltInstallDir As Dictionary(Of String, String) = Nothing
        Dim dicAltInstallDir As Dictionary(Of String, String) = Nothing

        GetInstallDirCount()
        GetOSCount()

        ' A count below 1 stops the program before any section is read.
        If InstallDirCnt < 1 Then
            MessageBox.Show("Incorrect INI file. Application will be terminated (dir count)", "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

        If OSCnt < 1 Then
            MessageBox.Show("Incorrect INI file. Application will be terminated (OS count)", "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            End
        End If

        ' Directories are loaded and arrayed before the OS sections because CreateOSArray matches
        ' OS entries against aryInstDirs.
        LoadDic(dicInstallDir, INI_DIR_SECTION, InstallDirCnt)
        LoadDic(dicinstallDesc, INI_DIR_DESCR, InstallDirCnt)
        CreateInstDirArray(dicInstallDir, dicinstallDesc)

        LoadDic(dicOSList, INI_OS_SECTION, OSCnt)
        LoadDic(dicOSIDString, INI_OS_ID_SECTION, OSCnt)
        LoadDic(dicDfltInstallDir, INI_DEFAULT_SECTION, OSCnt)
        LoadDic(dicAltInstallDir, INI_ALT_SECTION, OSCnt)

        CreateOSArray(dicOSList, dicOSIDString, dicDfltInstallDir, dicAltInstallDir)


    End Sub


    ''' <summary>
    ''' Returns the first entry in OS_LIST order whose ID string is a substring of System_OS_Name,
    ''' or whose ID is "*", provided its OSName contains the bitness digits. Example: "Microsoft
    ''' Windows 7 Professional" at 64 matches ID "Windows 7" with name "Windows 7 (64-bit)" but not
    ''' "(32-bit)". An empty ID string matches any name, since Contains("") is True. On no match
    ''' OSIdx is left unchanged.
    ''' </summary>
    Private Function SetOS() As Boolean
        Dim BestOSMatch As Boolean = False
        For i = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)
            If System_OS_Name.Contains(aryOS(i).OSIDString) And aryOS(i).OSName.Contains(System_OS_Bitness.ToString) Then
                OSIdx = i
                BestOSMatch = True
                Exit For
            ElseIf aryOS(i).OSIDString = ID_STRING_WILD_CARD And aryOS(i).OSName.Contains(System_OS_Bitness.ToString) Then
                OSIdx = i
                BestOSMatch = True
                Exit For
            End If
        Next

        Return BestOSMatch

    End Function

    Private Function SetInstallDirs() As Boolean
        ' First we try to set the Default install directory.  If that works, we next try
        ' to set the (2) alternate install directories.  If the default install path cannot
        ' be set, we cannot proceed and so the method returns false without trying to set
        ' the alternate install paths.

        aryOS(OSIdx).DfltInstDir = Nothing
        ' The field was reset just above, so a value left over from CreateOSArray cannot survive a
        ' failed match.
        For i = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
            ' This is a trimmed, case-insensitive comparison, as in CreateOSArray, for the
            ' selected OS. If several entries match, the last one wins because the loop does not
            ' exit.
            If Trim(aryOS(OSIdx).DfltInstDirName).ToUpper = Trim(aryInstDirs(i).InstDirName).ToUpper Then
                aryOS(OSIdx).DfltInstDir = aryInstDirs(i)
            End If
        Next
        ' A reset structure has a Nothing name, so this detects that no directory matched the
        ' default name.
        If IsNothing(aryOS(OSIdx).DfltInstDir.InstDirName) Then
            Return False
        End If

        ' Default install path is set, now see if it is possible to set an alternate path
        aryOS(OSIdx).AltInstDir1 = Nothing
        ' Unlike the default, an unmatched alternate does not fail the method; its Nothing name is
        ' later read as "unavailable".
        For i = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
            If Trim(aryOS(OSIdx).AltInstDirName1).ToUpper = Trim(aryInstDirs(i).InstDirName).ToUpper Then
                aryOS(OSIdx).AltInstDir1 = aryInstDirs(i)
            End If
        Next

        aryOS(OSIdx).AltInstDir2 = Nothing
        For i = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
            If Trim(aryOS(OSIdx).AltInstDirName2).ToUpper = Trim(aryInstDirs(i).InstDirName).ToUpper Then
                aryOS(OSIdx).AltInstDir2 = aryInstDirs(i)
            End If
        Next

        Return True
    End Function


    Private Sub frmSetup_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        strAppPath = Application.StartupPath
        ' A backslash is inserted only when StartupPath does not already end with one.
        objIniFile = New IniFile(strAppPath & _
                                  IIf(strAppPath.EndsWith("\"), "", "\") & _
                                  INI_FILE_NAME)

        If ParmsPassed = False Then
            System_OS_Name = My.Computer.Info.OSFullName
            System_OS_Bitness = IIf(Environment.Is64BitOperatingSystem, 64, 32)
        End If

        LoadIniData()

        ' When SetInstallDirs returns False, no label is updated and the form is shown with its
        ' designer text.
        If SetOS() Then

            If SetInstallDirs() Then
                lblOS.Text = aryOS(OSIdx).OSName
                lblDfltInstall.Text = aryOS(OSIdx).DfltInstDirName
                lblDfltInstallDesc.Text = aryOS(OSIdx).DfltInstDir.InstDirDesc

                ' An alternate without a matching directory shows "NONE" and leaves its
                ' description label untouched.
                If IsNothing(aryOS(OSIdx).AltInstDir1.InstDirName) = False Then
                    lblAltInstall1.Text = aryOS(OSIdx).AltInstDirName1
                    lblAltDesc1.Text = aryOS(OSIdx).AltInstDir1.InstDirDesc
                Else
                    lblAltInstall1.Text = ALT_INSTALL_NONE
                End If

                If IsNothing(aryOS(OSIdx).AltInstDir2.InstDirName) = False Then
                    lblAltInstall2.Text = aryOS(OSIdx).AltInstDirName2
                    lblAltDesc2.Text = aryOS(OSIdx).AltInstDir2.InstDirDesc
                Else
                    lblAltInstall2.Text = ALT_INSTALL_NONE
                End If


            End If

        Else
            MessageBox.Show("Unable to select the installation", SETUP_FILE_NAME, MessageBoxButtons.OK, MessageBoxIcon.Stop)

        End If

        Me.Show()

    End Sub

    ''' <summary>
    ''' Alternates between the default dialog and the alternate dialog for as long as the user
    ''' answers Retry. The flag flips after each dialog, so Retry on the default dialog opens the
    ''' alternate one and Retry there reopens the default. Any other result ends the loop, and this
    ''' method does nothing further with it.
    ''' </summary>
    Private Sub InstallDance()
        Dim Load_Default_Install As Boolean = True

        ' Test, to see if it is possible to present the default installation
        Dim dlgResult As DialogResult = DialogResult.Retry
        While dlgResult = DialogResult.Retry
            If Load_Default_Install Then
                Dim dlgD As New dlgDefault

                With dlgD
                    .OSName = aryOS(OSIdx).DfltInstDirName
                    .OSDescription = aryOS(OSIdx).DfltInstDir.InstDirDesc
                    ' String "= Nothing" in VB is also True for "", so an empty name counts as
                    ' absent. Example: a matched Alt1 and an unmatched Alt2 give 0 + 1 + 0 = 1.
                    .NumberOfAlternateInstalls = 0 _
                        + IIf(aryOS(OSIdx).AltInstDir1.InstDirName = Nothing, 0, 1) _
                        + IIf(aryOS(OSIdx).AltInstDir2.InstDirName = Nothing, 0, 1)
                    dlgResult = .ShowDialog()
                    Load_Default_Install = Not (Load_Default_Install)
                    .Dispose()
                End With
            Else
                Dim dlgA As New dlgAlternate
                With dlgA
                    .Alt1OSName = aryOS(OSIdx).AltInstDir1.InstDirName
                    .Alt1OSDescription = aryOS(OSIdx).AltInstDir1.InstDirDesc
                    .Alt2OSName = aryOS(OSIdx).AltInstDir2.InstDirName
                    .Alt2OSDescription = aryOS(OSIdx).AltInstDir2.InstDirDesc

                    .NumberOfAlternateInstalls = 0 _
                        + IIf(aryOS(OSIdx).AltInstDir1.InstDirName = Nothing, 0, 1) _
                        + IIf(aryOS(OSIdx).AltInstDir2.InstDirName = Nothing, 0, 1)
                    dlgResult = .ShowDialog()
                    Load_Default_Install = Not (Load_Default_Install)
                    .Dispose()
                End With

            End If
        End While

    End Sub


    Private Sub btnInstallDefault_Click(sender As Object, e As EventArgs) Handles btnInstallDefault.Click
        InstallDance()
    End Sub

    Private Sub btnInstallAlt1_Click(sender As Object, e As EventArgs) Handles btnInstallAlt1.Click
        If IsNothing(aryOS(OSIdx).AltInstDir1.InstDirName) = False Then
            ' Starts <app folder>\<alternate directory name>\Setup.exe directly, without going
            ' through InstallDance.
            System.Diagnostics.Process.Start(strAppPath & IIf(strAppPath.EndsWith("\"), "", "\") & _
                                      aryOS(OSIdx).AltInstDir1.InstDirName & "\" & _
                                      SETUP_FILE_NAME)
        Else
            MessageBox.Show("An alternate installation #1 is unavailable for this OS")
        End If
    End Sub

    Private Sub btnInstallAlt2_Click(sender As Object, e As EventArgs) Handles btnInstallAlt2.Click
        If IsNothing(aryOS(OSIdx).AltInstDir2.InstDirName) = False Then
            System.Diagnostics.Process.Start(strAppPath & IIf(strAppPath.EndsWith("\"), "", "\") & _
                                      aryOS(OSIdx).AltInstDir2.InstDirName & "\" & _
                                      SETUP_FILE_NAME)
        Else
            MessageBox.Show("An alternate installation #2 is unavailable for this OS")
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub


    Private Sub btnSimulate_Click(sender As Object, e As EventArgs) Handles btnSimulate.Click

        ' When in simulator mode, the displayed OS name will be and *should be* wrong.  
        ' It will always show "Windows XP (32-bit)" whereas the the in sim mode it will know the real
        ' OS that the user selects.  If the end user selects Vista 64.. this will be shown.
        ' For that reason, activate simulator mode before the loading of the dialogs.

        Dim dlgSim As New dlgOS

        dlgSim.ShowDialog()
        ' Replaces the index chosen by SetOS with the one picked in the dialog. SetInstallDirs is
        ' not rerun, so InstallDance uses the InstDir fields that CreateOSArray filled for that
        ' entry.
        OSIdx = dlgSim.OSIdx
        dlgSim.Dispose()

        InstallDance()

    End Sub

End Class
