Option Explicit On

Imports System.Environment
Imports Microsoft.VisualBasic.ApplicationServices

Module modMain

#Region "CONSTANTS"

  'Setup.exe file name.
  Private Const SETUP_FILE_NAME As String = "Setup.exe"

  'INI file name.
  Private Const INI_FILE_NAME As String = "LB_INST.INI"

  'Constant used as a wildcard for checking the operating system type.
  Private Const ID_STRING_WILD_CARD As String = "*"

  'Constant representing no alternate directory installation location.
  Private Const ALT_INSTALL_NONE As String = "NONE"

  'Constant to define the alternate installation string separator.
  Private Const ALT_INSTALL_DIR_SEP As String = ","

  'Constant to define directory count.
  Private Const DIR_COUNT As String = "DIR_COUNT"

  'Constant to define operating system count.
  Private Const OS_COUNT As String = "OS_COUNT"

  'Constants to define needed section names in INI file.
  Private Const INI_DIR_SECTION As String = "INSTALL_DIR_LIST"
  ''' <summary>
  ''' Section names are matched against the INI file text, so these exact spellings, including
  ''' INSTALL_DECSCR, must be kept.
  ''' </summary>
  Private Const INI_DIR_DESCR As String = "INSTALL_DECSCR"
  Private Const INI_OS_SECTION As String = "OS_LIST"
  Private Const INI_OS_ID_SECTION As String = "OS_ID_STRING"
  Private Const INI_DEFAULT_SECTION As String = "DEFAULT_INSTALL_DIRS"
  Private Const INI_ALT_SECTION As String = "ALTERNATE_INSTALL_DIRS"

  'Structure defining install directories.
  Public Structure InstDir
    Public InstDirName As String
    Public InstDirDesc As String
  End Structure

  'Structure defining supported operating systems.
  Public Structure OS
    Public OSName As String
    Public OSIDString As String
    Public DfltInstDirName As String
    Public AltInstDirName1 As String
    Public AltInstDirName2 As String
    Public DfltInstDir As InstDir
    Public AltInstDir1 As InstDir
    Public AltInstDir2 As InstDir
    Public OSInstallPath As String
  End Structure

  'Enumeration to hold OS bitness values.
  Public Enum BITNESS
    BITNESS__NOT_SET = 0
    BITNESS_32 = 1
    BITNESS_64 = 2
  End Enum

#End Region

#Region "GLOBAL VARIABLES"

  'INI file object used for processing.
  Private objIniFile As IniFile

  'Array holding the install directory structures.
  Private aryInstDirs() As InstDir

  'Array to hold supported operating system strctures.
  Private aryOS() As OS

  'Global variable holding the OS index.
  Private OSIdx As Integer

  'Global variable to identify operating system name as obtained from the
  'operating system itself.
  Public System_OS_Name As String = Nothing

  'Global variable to identify the bitness of the operating system as obtained
  'from the operating system itself.
  Public System_OS_Bitness As Integer = Nothing

  'Global variable set if the setup.exe compares a
  'version number.
  Public ParmsPassed As Boolean = False

#End Region

#Region "GLOBAL PRIVATE VARIABLES"

  'Set with the full path to the application file.
  Private strAppPath As String = Nothing

  'Set with the number of supported operating systems.
  Private OSCnt As Integer = -1

  'Set with the number of install directories to choose from.
  Private InstallDirCnt As Integer = -1

#End Region

#Region "PRIVATE METHODS"

  Private Sub GetInstallDirCount()
    InstallDirCnt = objIniFile.GetInt32(DIR_COUNT, "1", 0)
  End Sub

  Private Sub GetOSCount()
    OSCnt = objIniFile.GetInt32(OS_COUNT, "1", 0)
  End Sub

  ''' <summary>
  ''' ByRef is needed so the caller's variable receives the loaded dictionary. A count mismatch ends
  ''' the process here and never returns.
  ''' </summary>
  Private Sub LoadDic(ByRef dic As Dictionary(Of String, String), _
           dirSectionName As String, cntCheck As Integer)

    dic = objIniFile.GetSectionValues(dirSectionName)

    If dic.Count <> cntCheck Then
      MessageBox.Show("Incorrect INI file. Application will be terminated.", _
                      "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End
    End If
  End Sub

  ''' <summary>
  ''' Names and descriptions are paired by position, so both sections must list their keys in the
  ''' same order.
  ''' </summary>
  Private Sub CreateInstDirArray(dicInstallDir As Dictionary(Of String, String), _
                                 dicInstallDesc As Dictionary(Of String, String))

    ' LoadDic has already forced both counts to equal InstallDirCnt, so this holds when called
    ' from LoadIniData.
    If dicInstallDir.Count = dicInstallDesc.Count Then

      'Reset bounds of array for alternate directory options.
      ReDim aryInstDirs(dicInstallDir.Count - 1)

      For idx As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)

        With aryInstDirs(idx)
          .InstDirName = dicInstallDir.Values(idx)
          ' Underscores in a description become spaces, for example "Local_Disk" becomes "Local
          ' Disk".
          .InstDirDesc = (dicInstallDesc.Values(idx)).Replace("_", " ")
        End With
      Next

    End If

  End Sub

  Private Sub CreateOSArray(dicOSList As Dictionary(Of String, String), _
                            dicOSIDString As Dictionary(Of String, String), _
                            dicDfltInstallDir As Dictionary(Of String, String), _
                            dicAltInstallDir As Dictionary(Of String, String))

    If dicOSList.Count = dicOSIDString.Count And _
      dicOSList.Count = dicDfltInstallDir.Count And _
      dicOSList.Count = dicAltInstallDir.Count Then

      'Reset bounds of array for alternate directory options.
      ReDim aryOS(dicOSList.Count - 1)

      For idx As Integer = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)

        With aryOS(idx)
          .OSName = dicOSList.Values(idx)
          .OSIDString = dicOSIDString.Values(idx)
          .DfltInstDirName = dicDfltInstallDir.Values(idx)
          .AltInstDirName1 = ALT_INSTALL_NONE
          .AltInstDirName2 = ALT_INSTALL_NONE
          ' NONE leaves both alternates as NONE. Otherwise only the first two comma-separated
          ' names are used, for example "A,B,C" gives A and B.
          Select Case dicAltInstallDir.Values(idx)
            Case Is = ALT_INSTALL_NONE
              'Just leave values as set above.
            Case Else
              If dicAltInstallDir.Values(idx).Contains(ALT_INSTALL_DIR_SEP) = False Then
                .AltInstDirName1 = dicAltInstallDir.Values(idx)
              Else
                Dim aryDirAlt() As String = _
                    dicAltInstallDir.Values(idx).Split(CChar(ALT_INSTALL_DIR_SEP))
                .AltInstDirName1 = aryDirAlt(0)
                .AltInstDirName2 = aryDirAlt(1)
              End If
          End Select
        End With
      Next

      ' This pass reads aryInstDirs, so CreateInstDirArray must run first. The match ignores case
      ' and surrounding spaces. A name that matches no directory, such as NONE, leaves that
      ' InstDir with Nothing fields.
      For iIdx As Integer = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)

        For idx As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)

          With aryOS(iIdx)

            If Trim(.DfltInstDirName).ToUpper = Trim(aryInstDirs(idx).InstDirName).ToUpper Then
              .DfltInstDir = aryInstDirs(idx)
            End If

            If Trim(.AltInstDirName1).ToUpper = Trim(aryInstDirs(idx).InstDirName).ToUpper Then
              .AltInstDir1 = aryInstDirs(idx)
            End If

            If Trim(.AltInstDirName2).ToUpper = Trim(aryInstDirs(idx).InstDirName).ToUpper Then
              .AltInstDir2 = aryInstDirs(idx)
            End If
          End With
        Next
      Next
    End If

  End Sub

  Private Sub LoadIniData()

    Dim dicInstallDirNameList As Dictionary(Of String, String) = Nothing
    Dim dicInstallDirDescList As Dictionary(Of String, String) = Nothing

    Dim dicOSNameList As Dictionary(Of String, String) = Nothing
    Dim dicOSIDStringList As Dictionary(Of String, String) = Nothing
    Dim dicDefaultInstallDirList As Dictionary(Of String, String) = Nothing
    Dim dicAlternateInstallDirList As Dictionary(Of String, String) = Nothing

    'Get number of installation directories.
    GetInstallDirCount()

    'Get number of suported operating systems.
    GetOSCount()

    'If INI file not set up correctly, bail.
    If InstallDirCnt < 1 Then
      MessageBox.Show("Incorrect INI file. Application will be terminated (dir count)", _
                "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End
    End If

    'If INI file not set up correctly, bail.
    If OSCnt < 1 Then
      MessageBox.Show("Incorrect INI file. Application will be terminated (OS count)", _
                "INI File Data", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End
    End If

    'Load installation directory description lists. Ensure later that name and 
    'descriptions exist for each installation directory provided in the INI file.
    LoadDic(dicInstallDirNameList, INI_DIR_SECTION, InstallDirCnt)
    LoadDic(dicInstallDirDescList, INI_DIR_DESCR, InstallDirCnt)

    'Create array of install directories.
    CreateInstDirArray(dicInstallDirNameList, dicInstallDirDescList)

    LoadDic(dicOSNameList, INI_OS_SECTION, OSCnt)
    LoadDic(dicOSIDStringList, INI_OS_ID_SECTION, OSCnt)
    LoadDic(dicDefaultInstallDirList, INI_DEFAULT_SECTION, OSCnt)
    LoadDic(dicAlternateInstallDirList, INI_ALT_SECTION, OSCnt)

    'Create array of supported operating systems.
    CreateOSArray(dicOSNameList, dicOSIDStringList, dicDefaultInstallDirList, _
                  dicAlternateInstallDirList)

  End Sub

  ''' <summary>
  ''' The first match in INI order wins, so specific entries must come before a "*" wildcard entry.
  ''' Every match also needs the bitness text in OSName. For example, on 64-bit Windows the OSName
  ''' must contain "64".
  ''' </summary>
  Private Function SetOS() As Boolean

    SetOS = False

    For idx As Integer = aryOS.GetLowerBound(0) To aryOS.GetUpperBound(0)

      ' OSIDString only has to be a substring of the full OS name reported by Windows.
      If System_OS_Name.Contains(aryOS(idx).OSIDString) _
        And aryOS(idx).OSName.Contains(System_OS_Bitness.ToString) Then
        OSIdx = idx
        SetOS = True
        Exit For
      ElseIf aryOS(idx).OSIDString = ID_STRING_WILD_CARD _
        And aryOS(idx).OSName.Contains(System_OS_Bitness.ToString) Then
        OSIdx = idx
        SetOS = True
        Exit For
      End If

    Next

    Return SetOS

  End Function

  Private Function SetInstallDirs() As Boolean

    aryOS(OSIdx).DfltInstDir = Nothing

    For idx As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
      If aryOS(OSIdx).DfltInstDirName = aryInstDirs(idx).InstDirName Then
        aryOS(OSIdx).DfltInstDir = aryInstDirs(idx)
      End If
    Next

    If IsNothing(aryOS(OSIdx).DfltInstDir) = True Then
      SetInstallDirs = False
    Else
      aryOS(OSIdx).AltInstDir1 = Nothing
      For idx As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
        If aryOS(OSIdx).AltInstDirName1 = aryInstDirs(idx).InstDirName Then
          aryOS(OSIdx).AltInstDir1 = aryInstDirs(idx)
        End If
      Next

      aryOS(OSIdx).AltInstDir2 = Nothing
      For idx As Integer = aryInstDirs.GetLowerBound(0) To aryInstDirs.GetUpperBound(0)
        If aryOS(OSIdx).AltInstDirName2 = aryInstDirs(idx).InstDirName Then
          aryOS(OSIdx).AltInstDir2 = aryInstDirs(idx)
        End If
      Next

      SetInstallDirs = True
    End If

  End Function

  ''' <summary>
  ''' The default and alternate dialogs take turns for as long as either returns Retry. Any other
  ''' result ends the loop.
  ''' </summary>
  Private Sub InstallDance()

    Dim DlgResult As DialogResult
    Dim bFirstForm As Boolean = True

    DlgResult = DialogResult.Retry

    While DlgResult = DialogResult.Retry
      If bFirstForm = True Then

        Dim dlg As New dlgDefault()
        dlg.OSName = aryOS(OSIdx).DfltInstDirName
        dlg.OSDescription = aryOS(OSIdx).DfltInstDir.InstDirDesc
        ' An alternate counts only if it resolved to a directory. An unmatched or NONE alternate
        ' has a Nothing name and adds 0.
        dlg.NumberOfAlternateInstalls = 0 + _
          IIf(aryOS(OSIdx).AltInstDir1.InstDirName = Nothing, 0, 1) + _
          IIf(aryOS(OSIdx).AltInstDir2.InstDirName = Nothing, 0, 1)

        DlgResult = dlg.ShowDialog()
        dlg.Dispose()
        bFirstForm = Not (bFirstForm)
      Else

        Dim dlg As New dlgAlternate()
        dlg.Alt1OSName = aryOS(OSIdx).AltInstDir1.InstDirName
        dlg.Alt1OSDescription = aryOS(OSIdx).AltInstDir1.InstDirDesc
        dlg.Alt2OSName = aryOS(OSIdx).AltInstDir2.InstDirName
        dlg.Alt2OSDescription = aryOS(OSIdx).AltInstDir2.InstDirDesc
        ' Hides the second option when there is no second alternate, whose blank name would
        ' start this launcher again.
        dlg.NumberOfAlternateInstalls = 0 + _
          IIf(aryOS(OSIdx).AltInstDir1.InstDirName = Nothing, 0, 1) + _
          IIf(aryOS(OSIdx).AltInstDir2.InstDirName = Nothing, 0, 1)

        DlgResult = dlg.ShowDialog()
        dlg.Dispose()
        bFirstForm = Not (bFirstForm)
      End If

    End While

  End Sub

#End Region

#Region "PUBLIC METHODS"

  <STAThread()> _
  Sub Main()

    'Set the application base path.
    strAppPath = Application.StartupPath

    'Get the bitness of the operating system.
    System_OS_Name = My.Computer.Info.OSFullName
    ' The value becomes "32" or "64" when SetOS compares it against OSName.
    System_OS_Bitness = CInt(IIf(Is64BitOperatingSystem _
              = True, 64, 32))

    'Initialize the INI file to be read.
    objIniFile = New IniFile(strAppPath _
                      & IIf(strAppPath.EndsWith("\") = True, "", "\") _
                      & INI_FILE_NAME)
    ' LoadIniData must run before SetOS, because it fills aryOS and aryInstDirs.
    LoadIniData()

    If SetOS() = False Then
      MessageBox.Show("Operating system not supported. Application will be terminated.", _
                "Operating System", MessageBoxButtons.OK, MessageBoxIcon.Error)
      End
    End If

    ' InstallDance indexes aryOS with OSIdx, which SetOS sets only when an entry matches.
    InstallDance()

    Return

  End Sub

#End Region

End Module
