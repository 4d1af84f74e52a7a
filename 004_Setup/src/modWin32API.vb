' Declares platform-invoke signatures for the kernel32 routines that read and write INI-style
' profile files, so callers can use them as ordinary module functions. The three
' GetPrivateProfileString overloads bind the same entry point and differ only in how the caller
' supplies the output buffer.
Imports System.Runtime.InteropServices

Public Module modWin32API

  ''' <summary>
  ''' Fills the caller's unmanaged buffer with the section names, each null-terminated, with an
  ''' extra null ending the list; the return value counts the characters written, not including that
  ''' final null.
  ''' </summary>
  <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileSectionNames", CharSet:=CharSet.Auto)> _
  Public Function GetPrivateProfileSectionNames _
      (ByVal lpszReturnBuffer As IntPtr, _
           ByVal nSize As UInt32, _
           ByVal lpFileName As String) As Integer
  End Function

  <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Auto)> _
  Public Function GetPrivateProfileString _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         ByVal lpReturnedString As System.Text.StringBuilder, _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) _
     As UInt32
  End Function

  ''' <summary>
  ''' The In/Out attributes make the marshaler copy the array back after the call, so the text lands
  ''' in the caller's own Char array; nSize counts characters.
  ''' </summary>
  <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Auto)> _
  Public Function GetPrivateProfileString _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As String, _
         <System.Runtime.InteropServices.In(), System.Runtime.InteropServices.Out()> _
      ByVal lpReturnedString As Char(), _
         ByVal nSize As Integer, _
         ByVal lpFileName As String) _
       As UInt32
  End Function

  ''' <summary>
  ''' The caller allocates and frees this unmanaged buffer. It suits a call with a null key name,
  ''' whose result is several null-separated strings that a StringBuilder would cut off at the first
  ''' null.
  ''' </summary>
  <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileString", CharSet:=CharSet.Auto)> _
  Public Function GetPrivateProfileString _
      (ByVal lpAppName As String, _
       ByVal lpKeyName As String, _
       ByVal lpDefault As String, _
       ByVal lpReturnedString As IntPtr, _
       ByVal nSize As UInt32, _
       ByVal lpFileName As String) As Integer
  End Function

  ''' <summary>
  ''' Returns lpDefault when the section or key is absent.
  ''' </summary>
  <DllImport("kernel32.dll", EntryPoint:="GetPrivateProfileInt", CharSet:=CharSet.Auto)> _
  Public Function GetPrivateProfileInt _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpDefault As Integer, _
         ByVal lpFileName As String) As Integer
  End Function

  Declare Auto Function GetPrivateProfileSection Lib "kernel32.dll" _
  (ByVal lpAppName As String, _
   ByVal lpReturnedString As IntPtr, _
   ByVal nSize As UInt32, _
   ByVal lpFileName As String) As Integer

  ''' <summary>
  ''' A null key name deletes the whole section, and a null lpString deletes just that key; False
  ''' means the write failed.
  ''' </summary>
  Public Declare Auto Function WritePrivateProfileString Lib "kernel32.dll" _
        (ByVal lpAppName As String, _
         ByVal lpKeyName As String, _
         ByVal lpString As String, _
         ByVal lpFileName As String) _
     As Boolean

End Module
