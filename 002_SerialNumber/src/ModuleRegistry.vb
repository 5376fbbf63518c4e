''' <summary>
''' Reads one string value from a read-only subkey of HKEY_CLASSES_ROOT. It returns "" when the key
''' is missing or the read fails.
''' </summary>
Module ModuleRegistry

    Public Function GetStrRegistry(ByVal OpenKey As String, _
                                   ByVal SubKey As String) As String
        Dim Reg As Microsoft.Win32.RegistryKey

        Dim strReg As String = ""

        Reg = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(OpenKey, False)

        Try
            If Reg Is Nothing Then
                Return ""
            End If

            ' A value that is not a string makes DirectCast throw. The empty Catch then leaves
            ' strReg as "", and Finally still closes the key.
            strReg = DirectCast(Reg.GetValue(SubKey, ""), String)

        Catch ex As Exception

        Finally
            If (Not Reg Is Nothing) Then
                Reg.Close()
            End If

        End Try

        Return strReg

    End Function

End Module
