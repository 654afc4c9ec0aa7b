' Stand-in for MSN Messenger 7's content installer (a COM object on Windows). Messenger is not
' rebuilt: InstallContent fetches the URL as Messenger would and keeps the bytes in a folder that
' stands for Messenger's content store.
Namespace MessengerContentInstallerLibrary
    Public Class MessengerContentInstaller
        Public Sub InstallContent(ByVal url As String)
            Dim store As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "MessengerContent")
            Dim data As Byte() = New WebClient().DownloadData(url)
            Directory.CreateDirectory(store)
            File.WriteAllBytes(Path.Combine(store, Uri.UnescapeDataString(Path.GetFileName(New Uri(url).AbsolutePath))), data)
        End Sub
    End Class
End Namespace
