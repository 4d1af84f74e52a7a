Imports System.Runtime.InteropServices

''' <summary>
''' Reads an INI file through the kernel32 profile-file functions declared in modWin32API.
''' </summary>
Public Class IniFile
    ''' <summary>
    ''' The largest section the profile functions return, in characters.
    ''' </summary>
    Private Const MAX_SECTION_SIZE As Integer = 32767

    Private strPath As String

    Public Sub New(ByVal path As String)
        strPath = path
    End Sub

    ''' <summary>
    ''' The integer value of the key, or defaultValue when the file, section or key is missing.
    ''' </summary>
    Public Function GetInt32(ByVal sectionName As String, ByVal keyName As String, ByVal defaultValue As Integer) As Integer
        Return GetPrivateProfileInt(sectionName, keyName, defaultValue, strPath)
    End Function

    ''' <summary>
    ''' The key=value entries of the section in file order; a repeated key keeps its first value and a
    ''' missing section gives an empty dictionary.
    ''' </summary>
    Public Function GetSectionValues(ByVal sectionName As String) As Dictionary(Of String, String)
        Dim dicValues As New Dictionary(Of String, String)
        ' Sizes are counted in characters, so the buffer holds MAX_SECTION_SIZE of them.
        Dim ptrBuffer As IntPtr = Marshal.AllocCoTaskMem(MAX_SECTION_SIZE * Marshal.SystemDefaultCharSize)
        Try
            Dim intLength As Integer = GetPrivateProfileSection(sectionName, ptrBuffer, CUInt(MAX_SECTION_SIZE), strPath)
            ' The entries are separated by nulls, so the buffer is read as one string and split.
            For Each strEntry As String In Marshal.PtrToStringAuto(ptrBuffer, intLength).Split(ControlChars.NullChar)
                Dim intEqual As Integer = strEntry.IndexOf("="c)
                If intEqual > 0 AndAlso Not dicValues.ContainsKey(strEntry.Substring(0, intEqual)) Then
                    dicValues.Add(strEntry.Substring(0, intEqual), strEntry.Substring(intEqual + 1))
                End If
            Next
        Finally
            Marshal.FreeCoTaskMem(ptrBuffer)
        End Try
        Return dicValues
    End Function
End Class
