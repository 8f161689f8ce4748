''' <summary>
''' The settings form's registry access. A hive is named "HKLM", "HKCU" or "HKCR". Every member
''' returns ERROR_SUCCESS (0) or a non-zero code and never throws. A read leaves its ByRef value
''' as the caller set it when the key or value is missing, and a write creates its key when it is
''' missing. The name "" is the key's unnamed default value.
''' </summary>
Public Class cRegistry

    Private Const ERROR_INVALID_FUNCTION As Integer = 1
    Private Const ERROR_FILE_NOT_FOUND As Integer = 2

    Private Shared Function OpenHive(ByVal hive As String) As RegistryKey
        Select Case UCase(hive)
            Case "HKLM"
                Return Registry.LocalMachine
            Case "HKCU"
                Return Registry.CurrentUser
            Case "HKCR"
                Return Registry.ClassesRoot
        End Select
        Throw New ArgumentException("Unknown hive " + hive)
    End Function

    ' Nothing when the key or the value is missing.
    Private Shared Function ReadValue(ByVal hive As String, ByVal key As String, ByVal name As String) As Object
        Using SubKey As RegistryKey = OpenHive(hive).OpenSubKey(key)
            If SubKey Is Nothing Then Return Nothing
            Return SubKey.GetValue(name)
        End Using
    End Function

    Private Shared Function WriteValue(ByVal hive As String, ByVal key As String, ByVal name As String, ByVal value As Object, ByVal kind As RegistryValueKind) As Integer
        Try
            Using SubKey As RegistryKey = OpenHive(hive).CreateSubKey(key)
                SubKey.SetValue(name, value, kind)
            End Using
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

    Public Shared Function CreateKey(ByVal hive As String, ByVal key As String) As Integer
        Try
            OpenHive(hive).CreateSubKey(key).Close()
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

    Public Shared Function GetDWORDValue(ByVal hive As String, ByVal key As String, ByVal name As String, ByRef value As Integer) As Integer
        Try
            Dim Data As Object = ReadValue(hive, key, name)
            If Data Is Nothing Then Return ERROR_FILE_NOT_FOUND
            value = CInt(Data)
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

    ''' <summary>
    ''' A multi-string reads back as its strings, each followed by vbNullChar.
    ''' </summary>
    Public Shared Function GetStringValue(ByVal hive As String, ByVal key As String, ByVal name As String, ByRef value As String) As Integer
        Try
            Dim Data As Object = ReadValue(hive, key, name)
            If Data Is Nothing Then Return ERROR_FILE_NOT_FOUND
            If TypeOf Data Is String() Then
                value = String.Concat(Array.ConvertAll(CType(Data, String()), Function(s As String) s + vbNullChar))
            Else
                value = CStr(Data)
            End If
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

    Public Shared Function CreateValueDWORD(ByVal hive As String, ByVal key As String, ByVal name As String, ByVal value As Integer) As Integer
        Return WriteValue(hive, key, name, value, RegistryValueKind.DWord)
    End Function

    Public Shared Function CreateValueString(ByVal hive As String, ByVal key As String, ByVal name As String, ByVal value As String) As Integer
        Return WriteValue(hive, key, name, value, RegistryValueKind.String)
    End Function

    ''' <summary>
    ''' The value is given as its strings, each followed by vbNullChar, so a lone vbNullChar is an
    ''' empty list.
    ''' </summary>
    Public Shared Function CreateValueMultiSZ(ByVal hive As String, ByVal key As String, ByVal name As String, ByVal value As String) As Integer
        Return WriteValue(hive, key, name, value.Split(New Char() {vbNullChar}, StringSplitOptions.RemoveEmptyEntries), RegistryValueKind.MultiString)
    End Function

    Public Shared Function DeleteValue(ByVal hive As String, ByVal key As String, ByVal name As String) As Integer
        Try
            Using SubKey As RegistryKey = OpenHive(hive).OpenSubKey(key, True)
                If SubKey Is Nothing OrElse SubKey.GetValue(name) Is Nothing Then Return ERROR_FILE_NOT_FOUND
                SubKey.DeleteValue(name)
            End Using
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

    Public Shared Function DeleteKey(ByVal hive As String, ByVal key As String) As Integer
        Try
            OpenHive(hive).DeleteSubKeyTree(key)
            Return ERROR_SUCCESS
        Catch
            Return ERROR_INVALID_FUNCTION
        End Try
    End Function

End Class
