''' <summary>
''' Reads registry values through native coredll.dll calls. GetValue opens the key, asks for the
''' value's size, reads it into a buffer of that size and closes the key. GetString and GetInt
''' decode those raw bytes and turn any failure into an empty string or zero. The private
''' constructor leaves only the shared methods for callers.
''' </summary>
Public Class Registry

    ' Prevents a default instance of the Registry class from being created.
    Private Sub New()
    End Sub

    ''' <summary>
    ''' Predefined root handles, passed straight to RegOpenKeyEx as the parent of keyName.
    ''' </summary>
    Public Enum RootKey As Integer
        ClassesRoot = &H80000000
        CurrentUser = &H80000001
        LocalMachine = &H80000002
        Users = &H80000003
    End Enum

    'Reads a string from the registry.
    Public Shared Function GetString(ByVal root As RootKey, ByVal keyName As String, ByVal valueName As String) As String
        ' Exceptions are swallowed, so a missing value and a failed read both return an empty
        ' string.
        Dim result As String = String.Empty
        Try
            Dim bytes As Byte() = Registry.GetValue(root, keyName, valueName)
            If bytes IsNot Nothing Then
                ' Decoded as UTF-16; any trailing null characters stored with the value are kept.
                result = System.Text.Encoding.Unicode.GetString(bytes, 0, bytes.Length)
            End If
        Catch
        End Try
        Return result
    End Function

    'Reads a int32 from the registry.
    Public Shared Function GetInt(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Integer
        Dim result As Integer = 0
        Try
            Dim bytes As Byte() = Registry.GetValue(rootKey, keyName, valueName)
            If bytes IsNot Nothing Then
                ' The first four bytes are read in machine byte order, so bytes 42, 0, 0, 0 give
                ' 42 on a little-endian device; fewer than four bytes throws and the catch returns
                ' zero.
                result = System.BitConverter.ToInt32(bytes, 0)
            End If
        Catch
        End Try
        Return result
    End Function

    'Reads the raw value of a registry value. 
    'This is the underlying method for all the Get methods in the Registry class
    Public Shared Function GetValue(ByVal rootKey As RootKey, ByVal keyName As String, ByVal valueName As String) As Byte()
        Dim bytes As Byte() = Nothing
        Dim hKey As Integer = 0
        Try
            ' Zero means the key opened; on failure hKey stays zero, bytes stays Nothing and there
            ' is nothing to close.
            If WinApi.RegOpenKeyEx(CInt(rootKey), keyName, 0, 0, hKey) = 0 Then
                Dim size As Integer = 0
                Dim type As Integer
                ' With no buffer only size is filled; a missing or empty value leaves it zero and
                ' Nothing is returned.
                WinApi.RegQueryValueEx(hKey, valueName, 0, type, Nothing, size)
                If size <> 0 Then
                    bytes = New Byte(size - 1) {}
                    WinApi.RegQueryValueEx(hKey, valueName, 0, type, bytes, size)
                End If
            End If
        Finally
            ' Runs even if a query throws, so the handle is always released once opened.
            If hKey <> 0 Then
                WinApi.RegCloseKey(hKey)
            End If
        End Try
        Return bytes
    End Function

    Public Class WinApi

        <System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint:="RegOpenKeyEx")> _
        Public Shared Function RegOpenKeyEx(ByVal hKey As Integer, ByVal lpSubKey As String, ByVal ulOptions As Integer, ByVal samDesired As Integer, ByRef phkResult As Integer) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint:="RegCloseKey")> _
        Public Shared Function RegCloseKey(ByVal hKey As Integer) As Integer
        End Function

        <System.Runtime.InteropServices.DllImport("coredll.dll", EntryPoint:="RegQueryValueEx")> _
        Public Shared Function RegQueryValueEx(ByVal hKey As Integer, ByVal lpValueName As String, ByVal lpReserved As Integer, ByRef lpType As Integer, ByVal lpData As Byte(), ByRef lpcbData As Integer) As Integer
        End Function

    End Class
End Class
