' Serves .mco content files over a local web server on port 8001 and asks the Messenger content
' installer library to fetch each one by URL. Launched with a file path on the command line, the
' form stays hidden, roots the server at that file's folder, installs the one file and closes.
' Launched without one, it roots the server at the startup folder and lets the user pick a type
' subfolder, then one file or all of them. The menu registers or removes the .mco file association
' that supplies that command-line path.
Imports Microsoft.Win32
Imports System.IO
Imports System.Net.Sockets


Partial Public Class Form1
    ''' <summary>
    ''' Base URL handed to the installer; its port must equal the ListenWebPort set in
    ''' initialiseWebServer, or install requests find no server.
    ''' </summary>
    Dim contentURL As String = "http://127.0.0.1:8001/"
    ''' <summary>
    ''' Root for the type subfolders and for the executable path in the file association; the
    ''' trailing backslash lets a type name be appended directly.
    ''' </summary>
    Dim contentDirectory As String = Application.StartupPath & "\"
    Dim appPath As String = Application.StartupPath

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The whole argument string is treated as one path, e.g. C:\x\a b.mco gives dirPath C:\x
        ' and filename a b.mco.
        Dim strCommand As String = Command()
        Visible = False
        If strCommand <> "" Then
            Dim filename, ext, fileNoExt, dirPath As String
            dirPath = Path.GetDirectoryName(strCommand)
            ext = Path.GetExtension(strCommand)
            fileNoExt = Path.GetFileNameWithoutExtension(strCommand)
            filename = fileNoExt & ext
            ' The server root must be the file's own folder here, because installIntoMSN with an
            ' empty type builds the URL from the file name alone.
            initialiseWebServer(dirPath & "\")
            installIntoMSN(filename, "")
            ' Closing raises Form1_Closing, which stops the web server, so this pause comes
            ' before the server goes away; the close itself waits until Load has returned.
            System.Threading.Thread.Sleep(300)
            BeginInvoke(New MethodInvoker(AddressOf Close))
        Else
            Visible = True
            initialiseWebServer(contentDirectory)
            cmbContentType.Items.Clear()
            clearContentCombo()
            setupContentTypeCombo()
        End If
    End Sub

    Public Sub _Main(ByVal args() As String)
        Dim s As String

        For Each s In args
            MessageBox.Show(s)
        Next

        System.Windows.Forms.Application.Run(New Form1)
    End Sub

    Private Sub Form1_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Both launch modes end by closing the form, so the server started in Load is stopped here
        ' either way.
        WebServer.getWebServer().StopWebServer()
    End Sub

    ''' <summary>
    ''' Sets the port and virtual root on the shared instance before starting it; the root chosen
    ''' decides what each relative install URL resolves to.
    ''' </summary>
    Public Sub initialiseWebServer(ByVal rootDirectory As String)
        WebServer.getWebServer.ListenWebPort = 8001
        WebServer.getWebServer.VirtualRoot = rootDirectory
        WebServer.getWebServer.StartWebServer()
    End Sub

    Private Sub cmbContentType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbContentType.SelectedIndexChanged
        ' Picking the placeholder text leaves the file list as it is; any other type replaces the
        ' list with that subfolder's .mco files.
        If cmbContentType.SelectedItem = "Choose Content Type" Then
            Return
        Else
            clearContentCombo()
            getContentFiles(CType(cmbContentType.SelectedItem, String))
        End If

    End Sub

    Public Sub clearContentCombo()
        cmbContent.Items.Clear()
    End Sub

    Public Sub getContentFiles(ByVal contentType As String)
        ' The content type is used as a subfolder of the startup folder; if that folder is
        ' missing, nothing is listed.
        Dim di As New IO.DirectoryInfo(contentDirectory & contentType)
        Dim aryFI As IO.FileInfo() = If(di.Exists, di.GetFiles("*.mco"), New IO.FileInfo() {})
        Dim fi As IO.FileInfo

        For Each fi In aryFI
            cmbContent.Items.Add(fi.Name)
        Next


    End Sub

    Public Sub setupContentTypeCombo()
        cmbContentType.Items.Add("Winks")
        cmbContentType.Items.Add("Emoticons")
        cmbContentType.Items.Add("Moods")
        cmbContentType.Items.Add("Muggins")
        cmbContentType.Items.Add("Packs")
        ' Sorting shows the types alphabetically, whatever order they were added in.
        cmbContentType.Sorted = True
    End Sub

    Private Sub btnInstallContent_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInstallContent.Click
        ' A file must be chosen; the selected type becomes the URL's subfolder.
        If Not cmbContent.SelectedItem = Nothing Then
            btnInstallContent.Enabled = False
            Dim strContent As String = CType(cmbContent.SelectedItem, String)
            installIntoMSN(strContent, CType(cmbContentType.SelectedItem, String))
            btnInstallContent.Enabled = True
        Else
            MsgBox("You must choose content to install", MsgBoxStyle.Information, "ElviRo")
        End If
    End Sub

    Public Sub installIntoMSN(ByVal strContent As String, ByVal contentType As String)
        Dim messengerInstaller As New MessengerContentInstallerLibrary.MessengerContentInstaller
        ' Only spaces are escaped, e.g. my wink.mco under Winks gives contentURL &
        ' "Winks/my%20wink.mco".
        strContent = strContent.Replace(" ", "%20")
        ' An install failure is shown to the user, and bulk install then moves on to the next file.
        Try
            If contentType = "" Then
                messengerInstaller.InstallContent(contentURL & strContent)
            Else
                messengerInstaller.InstallContent(contentURL & contentType & "/" & strContent)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "ElviRo")
        End Try
    End Sub

    Public Sub installBulk(ByVal contentType As String)
        Dim di As New IO.DirectoryInfo(contentDirectory & contentType)
        Dim aryFI As IO.FileInfo() = If(di.Exists, di.GetFiles("*.mco"), New IO.FileInfo() {})
        Dim fi As IO.FileInfo
        Dim mf As New frmProgress()
        ' Maximum equals the file count and each file adds one step, so the bar is full after the
        ' last; with no files it stays empty and the label reads Installing 0 plus the type.
        mf.ProgressBar1.Maximum = aryFI.Length
        mf.ProgressBar1.Minimum = 0
        mf.btnOK.Enabled = False
        mf.Label1.Text = "Installing " & aryFI.Length & " " & contentType
        mf.Show()
        mf.ProgressBar1.Step = 1
        For Each fi In aryFI
            mf.ProgressBar1.PerformStep()
            installIntoMSN(fi.Name, contentType)
            System.Threading.Thread.Sleep(3)

        Next
        ' OK stays disabled until every file has been tried, including ones whose install failed
        ' and showed a message.
        mf.btnOK.Enabled = True
    End Sub


    Private Sub btnBulkInstall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulkInstall.Click
        ' With no type selected the type is Nothing, so the startup folder's own .mco files are
        ' listed and, since Nothing equals "" in VB, each URL has no subfolder.
        installBulk(CType(cmbContentType.SelectedItem, String))
    End Sub

    Public Sub handleAssociation()
        Dim assoc As New Org.Mentalis.Utilities.FileAssociation
        assoc.Extension = "mco"
        assoc.ContentType = "application/mco"
        assoc.FullName = "MSN Messenger 7 Content File"
        assoc.ProperName = "MCO File"
        ' The quoted executable path with %1 sends the opened file's path back to this program,
        ' where Form1_Load reads it through Command().
        assoc.AddCommand("open", """" & contentDirectory & "elviRo.exe"" %1")
        ' Remove runs before Create, so any existing .mco entry is cleared before it is written
        ' again.
        assoc.Remove()
        assoc.Create()
    End Sub

    Public Sub handleDisassociation()
        Dim assoc As New Org.Mentalis.Utilities.FileAssociation
        ' Uses the same extension and names as handleAssociation so Remove targets the same entry.
        assoc.Extension = "mco"
        assoc.ContentType = "application/mco"
        assoc.FullName = "MSN Messenger 7 Content File"
        assoc.ProperName = "MCO File"
        assoc.AddCommand("open", """" & contentDirectory & "elviRo.exe"" %1")
        assoc.Remove()
    End Sub

    Private Sub mnuDisassociate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDisassociate.Click
        ' Errors are ignored, so the user gets no sign whether the registration changed.
        Try
            handleDisassociation()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuAssociate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAssociate.Click
        Try
            handleAssociation()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub mnuAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAbout.Click
        Dim ba As New frmAbout()
        ba.Show()
    End Sub

    Private Sub mnuExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExit.Click
        Me.Close()
    End Sub
End Class
