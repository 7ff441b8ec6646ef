' Stores and reads per-user settings under HKEY_CURRENT_USER, with one subkey per section below a
' fixed application path. Save routines open the key for writing, create it if it is missing,
' write the value and close it. Query routines return the caller's default when the key or the
' value is absent. Booleans are stored as DWORD 1 or 0 and read back as true for any nonzero
' value.
Imports Microsoft.Win32

''' <summary>
''' Utility funcrions to save and query settings in the registry
''' </summary>
Module UserSettings
  Public Const APP_REG_PATH = "Software\DrabeTro, Inc.\STEP-NC Explorer"

  ''' <summary>
  ''' Get the registry key for a section
  ''' </summary>
  Public Function KeyName(Optional ByVal sSection As String = "") As String
    ' An empty section gives the root path, while a section such as "MT Connect" is appended after
    ' a backslash.
    If sSection <> "" Then Return APP_REG_PATH & "\" & sSection
    Return APP_REG_PATH
  End Function

#Region " Saving settings "
  Public Sub SaveString(ByVal sSection As String, ByVal sValueName As String, ByVal sValue As String)
    Dim sKeyName As String
    Dim oReg As RegistryKey

    sKeyName = KeyName(sSection)
    ' RegistryKey.SetValue throws on a null value, so Nothing is stored as an empty string.
    If sValue Is Nothing Then sValue = String.Empty
    oReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
    ' CreateSubKey also creates any missing parent keys on the path.
    If oReg Is Nothing Then oReg = Registry.CurrentUser.CreateSubKey(sKeyName)
    oReg.SetValue(sValueName, sValue)
    oReg.Close()
  End Sub

  Public Sub SaveBoolean(ByVal sSection As String, ByVal sValueName As String, ByVal bValue As Boolean)
    If bValue Then
      SaveDword(sSection, sValueName, 1)
    Else
      SaveDword(sSection, sValueName, 0)
    End If
  End Sub

  Public Sub SaveDword(ByVal sSection As String, ByVal sValueName As String, ByVal lValue As Integer)
    Dim sKeyName As String
    Dim oReg As RegistryKey

    sKeyName = KeyName(sSection)
    oReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
    If oReg Is Nothing Then oReg = Registry.CurrentUser.CreateSubKey(sKeyName)
    ' An Integer passed to SetValue is stored as a DWORD.
    oReg.SetValue(sValueName, lValue)
    oReg.Close()
  End Sub
#End Region

#Region " Querying Settings "
  Public Function QueryString(ByVal sSection As String, ByVal sValueName As String, Optional ByVal sDefault As String = "") As String
    Dim sKeyName As String
    Dim oReg As RegistryKey

    sKeyName = KeyName(sSection)
    oReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
    If oReg Is Nothing Then
      QueryString = sDefault
    Else
      ' A value stored as a DWORD is converted to its decimal text by CStr.
      QueryString = CStr(oReg.GetValue(sValueName, sDefault))
      oReg.Close()
    End If
  End Function

  Public Function QueryBoolean(ByVal sSection As String, ByVal sValueName As String, Optional ByVal bDefault As Boolean = False) As Boolean
    Dim lDefault As Integer
    Dim lValue As Integer
    Dim sKeyName As String
    Dim oReg As RegistryKey

    lDefault = 0
    If bDefault Then lDefault = 1

    sKeyName = KeyName(sSection)
    oReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
    If oReg Is Nothing Then
      QueryBoolean = bDefault
    Else
      ' A stored string value is converted by CInt, so "1" reads as true.
      lValue = CInt(oReg.GetValue(sValueName, lDefault))
      QueryBoolean = (lValue <> 0)
      oReg.Close()
    End If
  End Function

  Public Function QueryDword(ByVal sSection As String, ByVal sValueName As String, Optional ByVal lDefault As Integer = 0) As Integer
    Dim sKeyName As String
    Dim oReg As RegistryKey

    sKeyName = KeyName(sSection)
    oReg = Registry.CurrentUser.OpenSubKey(sKeyName, True)
    If oReg Is Nothing Then
      QueryDword = lDefault
    Else
      ' A missing value returns lDefault, while a missing key skips the lookup entirely.
      QueryDword = CInt(oReg.GetValue(sValueName, lDefault))
      oReg.Close()
    End If
  End Function
#End Region

End Module
