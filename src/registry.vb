' Lists installed .NET Framework versions on the console by walking the 32-bit view of the local
' machine's framework setup key. Each version key whose name starts with v is printed with its
' Version and service pack. When such a key has no Version value of its own, the loop descends one
' level into its child keys and prints those instead. Keys are opened as it goes and closed after
' use.
Imports Microsoft.Win32

Module registry

    Sub GetVersionFromRegistry()
        ' Adapted from: http://msdn.microsoft.com/en-us/library/hh925568(v=vs.110).aspx

        ' Opens the registry key for the .NET Framework entry.
        Using ndpKey As RegistryKey =
            RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry32).
            OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")

            For Each versionKeyName As String In ndpKey.GetSubKeyNames()
                If versionKeyName.StartsWith("v") Then

                    Dim versionKey As RegistryKey = ndpKey.OpenSubKey(versionKeyName)
                    Dim name As String = DirectCast(versionKey.GetValue("Version", ""), String)
                    Dim sp As String = versionKey.GetValue("SP", "").ToString()
                    Dim install As String = versionKey.GetValue("Install", "").ToString()
                    ' An empty Install means the key only groups children, so just the key name
                    ' and any Version are printed.
                    If install = "" Then 'No install info; it must be in a child subkey
                        Console.WriteLine(versionKeyName & "  " & name)
                    Else
                        ' An installed key with no service pack prints nothing here.
                        If sp <> "" AndAlso install = "1" Then
                            Console.WriteLine(versionKeyName & "  " & name & "  SP" & sp)
                        End If
                    End If
                    ' A key with its own Version is complete, so its children are skipped.
                    If name <> "" Then
                        versionKey.Close()
                        Continue For
                    End If
                    For Each subKeyName As String In versionKey.GetSubKeyNames()
                        Dim subKey As RegistryKey = versionKey.OpenSubKey(subKeyName)
                        name = DirectCast(subKey.GetValue("Version", ""), String)
                        If name <> "" Then
                            ' When a child has no Version, sp keeps the parent's value.
                            sp = subKey.GetValue("SP", "").ToString()
                        End If

                        install = subKey.GetValue("Install", "").ToString()
                        If install = "" Then 'No install info; it must be in a child subkey
                            Console.WriteLine(versionKeyName & "  " & name)
                        Else
                            If sp <> "" AndAlso install = "1" Then
                                Console.WriteLine("  " & subKeyName & "  " & name & "  SP" & sp)
                            ElseIf install = "1" Then
                                Console.WriteLine("  " & subKeyName & "  " & name)
                            End If
                        End If
                        subKey.Close()

                    Next
                    versionKey.Close()

                End If
            Next
        End Using

    End Sub

End Module
