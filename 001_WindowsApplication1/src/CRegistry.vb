' Wraps Microsoft.Win32.Registry for the hives chosen by eRegFolder, always addressing a key as an
' existing parent key plus a relative key path. Most methods catch their own exceptions and fall
' back to a default (False, an empty list, an empty string), so callers cannot tell a missing key
' from a failed access. Values are written as strings. GetKeyValue separates Nothing from "", and
' AddNewKey and KeyExist use this to decide whether a value exists. ProtectValue and
' UnprotectValue turn secrets into a per-user protected Base64 string and back.
Imports Microsoft.Win32
Public Class CRegistry


    Public Enum eRegFolder
        LocalMachine = 0
        CurrentUser = 1
        ClassesRoot = 2
    End Enum


    ''' <summary>
    ''' Opens OpenKey writable, so it needs write access even though it only reads; the result is
    ''' True when any direct subkey name equals MyKey. ClassesRoot has no case, and a missing
    ''' OpenKey throws inside the Try, so both give False.
    ''' </summary>
    Public Function SearchKey(ByVal OpenKey As String, ByVal MyKey As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine) As Boolean
        Dim key As RegistryKey
        Dim subKeys As Array
        Dim strRet As String
        Dim SearchKeyRet As Boolean = False

        Try

            Select Case MainFolder
                Case CRegistry.eRegFolder.CurrentUser
                    key = Registry.CurrentUser.OpenSubKey(OpenKey, True)
                    subKeys = key.GetSubKeyNames()

                    For Each strRet In subKeys
                        If strRet = MyKey Then SearchKeyRet = True
                    Next
                Case CRegistry.eRegFolder.LocalMachine
                    key = Registry.LocalMachine.OpenSubKey(OpenKey, True)
                    subKeys = key.GetSubKeyNames()

                    For Each strRet In subKeys
                        If strRet = MyKey Then SearchKeyRet = True
                    Next
            End Select


        Catch ex As Exception

        End Try

        Return SearchKeyRet

    End Function


    ''' <summary>
    ''' Read-only listing of the direct subkeys of OpenKey. OpenSubKey returns Nothing for a missing
    ''' key, the next call throws and the catch leaves the list empty, so an empty result also
    ''' covers an absent key.
    ''' </summary>
    Public Function GetSubKeyNames(ByVal OpenKey As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine) As ArrayList
        Dim key As RegistryKey
        Dim subKeys As Array
        Dim strRet As String
        Dim SearchKeyRet As Boolean = False
        Dim TmpArrayList As New ArrayList


        Try

            Select Case MainFolder
                Case CRegistry.eRegFolder.CurrentUser
                    key = Registry.CurrentUser.OpenSubKey(OpenKey, False)
                    subKeys = key.GetSubKeyNames()

                    For Each strRet In subKeys
                        TmpArrayList.Add(strRet)
                    Next
                Case CRegistry.eRegFolder.LocalMachine
                    key = Registry.LocalMachine.OpenSubKey(OpenKey, False)
                    subKeys = key.GetSubKeyNames()

                    For Each strRet In subKeys
                        TmpArrayList.Add(strRet)
                    Next
                Case CRegistry.eRegFolder.ClassesRoot
                    key = Registry.ClassesRoot.OpenSubKey(OpenKey, False)
                    subKeys = key.GetSubKeyNames()

                    For Each strRet In subKeys
                        TmpArrayList.Add(strRet)
                    Next
            End Select


        Catch ex As Exception

        End Try

        Return TmpArrayList
    End Function


    ''' <summary>
    ''' OpenKey must already exist, as it is only opened. CreateSubKey then opens or creates
    ''' KeyPath, several nested levels included, before the string is stored under MyKey.
    ''' ClassesRoot has no case, and failures are not reported.
    ''' </summary>
    Public Sub SetKeyValue(ByVal OpenKey As String, ByVal KeyPath As String, ByVal MyKey As String, ByVal KeyValue As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine)

        Dim key As RegistryKey
        Dim keyParent As RegistryKey
        Try
            Select Case MainFolder
                Case CRegistry.eRegFolder.LocalMachine
                    Try
                        keyParent = Registry.LocalMachine.OpenSubKey(OpenKey, True)
                        key = keyParent.CreateSubKey(KeyPath)
                        key.SetValue(MyKey, KeyValue)
                        key.Close()
                        keyParent.Close()
                    Catch ex As Exception

                    End Try

                Case CRegistry.eRegFolder.CurrentUser
                    Try
                        keyParent = Registry.CurrentUser.OpenSubKey(OpenKey, True)
                        key = keyParent.CreateSubKey(KeyPath)
                        key.SetValue(MyKey, KeyValue)
                        key.Close()
                        keyParent.Close()
                    Catch ex As Exception

                    End Try

            End Select
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Returns Nothing when the key exists but holds no value named MyKey. It returns "" when the
    ''' key cannot be opened or read, or for ClassesRoot, because KeyValue keeps its initial value.
    ''' </summary>
    Public Function GetKeyValue(ByVal OpenKey As String, ByVal KeyPath As String, ByVal MyKey As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine) As String

        Dim key As RegistryKey
        Dim KeyValue As String = ""

        Try
            Select Case MainFolder
                Case CRegistry.eRegFolder.LocalMachine
                    key = Registry.LocalMachine.OpenSubKey(OpenKey + "\" + KeyPath, False)
                    KeyValue = key.GetValue(MyKey)
                    key.Close()

                Case CRegistry.eRegFolder.CurrentUser
                    key = Registry.CurrentUser.OpenSubKey(OpenKey + "\" + KeyPath, False)
                    KeyValue = key.GetValue(MyKey)
                    key.Close()

            End Select
        Catch ex As Exception

        End Try

        Return KeyValue

    End Function

    ''' <summary>
    ''' A secret, such as a remembered password, protected for the current user, so the value
    ''' written to the registry is not the secret in clear text.
    ''' </summary>
    Public Function ProtectValue(ByVal Value As String) As String
        ' DataProtectionScope.CurrentUser means only the same Windows user can unprotect the
        ' result, and Base64 makes the bytes storable as a string value. A null Value throws, as
        ' nothing here catches it.
        Return Convert.ToBase64String(System.Security.Cryptography.ProtectedData.Protect(System.Text.Encoding.UTF8.GetBytes(Value), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
    End Function

    ''' <summary>
    ''' The secret in a value that ProtectValue wrote. Any other value, such as none or one stored
    ''' in clear text, gives "", so the password is asked for again.
    ''' </summary>
    Public Function UnprotectValue(ByVal Value As String) As String
        Try
            ' Two steps can fail here: FromBase64String on text that is not Base64, and Unprotect
            ' on data protected for another user or altered.
            Return System.Text.Encoding.UTF8.GetString(System.Security.Cryptography.ProtectedData.Unprotect(Convert.FromBase64String(Value), Nothing, System.Security.Cryptography.DataProtectionScope.CurrentUser))
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Ensures KeyPath exists under OpenKey and writes DefaultValue only when GetKeyValue reports
    ''' no such value (Nothing). An existing value, even an empty one, is kept. Followed by
    ''' SetKeyValue, as in SetAlarmValues, the value ends up written either way.
    ''' </summary>
    Public Sub AddNewKey(ByVal OpenKey As String, ByVal KeyPath As String, ByVal MyKey As String, ByVal DefaultValue As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine)
        Dim key As RegistryKey
        Dim keyParent As RegistryKey
        Dim MyReg As New CRegistry
        Dim KeyTmp As String


        Try
            Select Case MainFolder
                Case CRegistry.eRegFolder.LocalMachine
                    keyParent = Registry.LocalMachine.OpenSubKey(OpenKey, True)
                    key = keyParent.CreateSubKey(KeyPath)

                    Try
                        'Prüfen ob Parameter vorhanden
                        KeyTmp = MyReg.GetKeyValue(OpenKey, KeyPath, MyKey, eRegFolder.LocalMachine)
                        If KeyTmp Is Nothing Then
                            key.SetValue(MyKey, DefaultValue)
                        End If
                    Catch ex As Exception
                        'Default Wert erstmalig setzen
                        key.SetValue(KeyPath + "\" + MyKey, DefaultValue)
                    End Try
                    key.Close()
                    keyParent.Close()


                Case CRegistry.eRegFolder.CurrentUser
                    keyParent = Registry.CurrentUser.OpenSubKey(OpenKey, True)
                    key = keyParent.CreateSubKey(KeyPath)

                    Try
                        'Prüfen ob Parameter vorhanden
                        KeyTmp = MyReg.GetKeyValue(OpenKey, KeyPath, MyKey, eRegFolder.CurrentUser)
                        If KeyTmp Is Nothing Then
                            key.SetValue(MyKey, DefaultValue)
                        End If
                    Catch ex As Exception
                        'Default Wert erstmalig setzen
                        key.SetValue(MyKey, DefaultValue)
                    End Try
                    key.Close()
                    keyParent.Close()
            End Select
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Removes the named value from OpenKey\KeyPath; a missing key or value throws and is
    ''' swallowed, so the call then has no effect.
    ''' </summary>
    Public Sub DeleteValue(ByVal OpenKey As String, ByVal KeyPath As String, ByVal MyKey As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine)

        Dim Key As RegistryKey
        Try
            Select Case MainFolder
                Case CRegistry.eRegFolder.LocalMachine
                    Key = Registry.LocalMachine.OpenSubKey(OpenKey + "\" + KeyPath, True)
                    Key.DeleteValue(MyKey)
                Case CRegistry.eRegFolder.CurrentUser
                    Key = Registry.CurrentUser.OpenSubKey(OpenKey + "\" + KeyPath, True)
                    Key.DeleteValue(MyKey)
            End Select
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Deletes MyTree with all its subkeys below OpenKey. Unlike the other methods, a failure such
    ''' as a missing tree or OpenKey is shown to the user as a message box with the exception text.
    ''' </summary>
    Public Sub DeleteSubKeyTree(ByVal OpenKey As String, ByVal MyTree As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine)
        Dim Key As RegistryKey
        Try
            Select Case MainFolder
                Case CRegistry.eRegFolder.LocalMachine
                    Key = Registry.LocalMachine.OpenSubKey(OpenKey, True)
                    Key.DeleteSubKeyTree(MyTree)
                Case CRegistry.eRegFolder.CurrentUser
                    Key = Registry.CurrentUser.OpenSubKey(OpenKey, True)
                    Key.DeleteSubKeyTree(MyTree)
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try

    End Sub


    ''' <summary>
    ''' Reports whether MyKey has a value, but CreateSubKey runs first, so checking creates KeyPath
    ''' when it is missing. Any result other than Nothing counts as present, including the ""
    ''' GetKeyValue returns when it cannot read the key. With no outer Try, a missing OpenKey leaves
    ''' keyParent Nothing and the NullReferenceException reaches the caller; ClassesRoot gives
    ''' False.
    ''' </summary>
    Public Function KeyExist(ByVal OpenKey As String, ByVal KeyPath As String, ByVal MyKey As String, Optional ByVal MainFolder As CRegistry.eRegFolder = eRegFolder.LocalMachine) As Boolean

        KeyExist = False


        Dim key As RegistryKey
        Dim keyParent As RegistryKey
        Dim MyReg As New CRegistry
        Dim KeyTmp As String
        Dim KeyReadTmp As String

        Select Case MainFolder
            Case CRegistry.eRegFolder.LocalMachine
                keyParent = Registry.LocalMachine.OpenSubKey(OpenKey, True)
                key = keyParent.CreateSubKey(KeyPath)

                Try
                    'Prüfen ob Parameter vorhanden
                    KeyTmp = MyReg.GetKeyValue(OpenKey, KeyPath, MyKey, eRegFolder.LocalMachine)
                    If KeyTmp Is Nothing Then
                        KeyExist = False
                    Else
                        KeyExist = True
                    End If
                Catch ex As Exception

                End Try
                key.Close()
                keyParent.Close()


            Case CRegistry.eRegFolder.CurrentUser
                keyParent = Registry.CurrentUser.OpenSubKey(OpenKey, True)
                key = keyParent.CreateSubKey(KeyPath)

                Try
                    'Prüfen ob Parameter vorhanden
                    KeyReadTmp = MyReg.GetKeyValue(OpenKey, KeyPath, MyKey, eRegFolder.CurrentUser)
                    If KeyReadTmp Is Nothing Then
                        KeyExist = False
                    Else
                        KeyExist = True
                    End If

                Catch ex As Exception

                End Try
                key.Close()
                keyParent.Close()
        End Select


    End Function


End Class
