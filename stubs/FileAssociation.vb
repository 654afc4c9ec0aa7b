' Stand-in for the third-party Org.Mentalis.Utilities.FileAssociation class: only the members that
' ElviRo calls, writing the association into the registry's classes root.
Namespace Org.Mentalis.Utilities
    Public Class FileAssociation
        Public Extension, ContentType, FullName, ProperName As String
        Private commands As New Dictionary(Of String, String)

        Public Sub AddCommand(ByVal verb As String, ByVal command As String)
            commands(verb) = command
        End Sub

        Public Sub Create()
            Dim extKey As RegistryKey = Registry.ClassesRoot.CreateSubKey("." & Extension)
            extKey.SetValue("", ProperName)
            extKey.SetValue("Content Type", ContentType)
            extKey.Close()
            Dim typeKey As RegistryKey = Registry.ClassesRoot.CreateSubKey(ProperName)
            typeKey.SetValue("", FullName)
            For Each verb As String In commands.Keys
                typeKey.CreateSubKey("shell\" & verb & "\command").SetValue("", commands(verb))
            Next
            typeKey.Close()
        End Sub

        Public Sub Remove()
            Registry.ClassesRoot.DeleteSubKeyTree("." & Extension, False)
            Registry.ClassesRoot.DeleteSubKeyTree(ProperName, False)
        End Sub
    End Class
End Namespace
