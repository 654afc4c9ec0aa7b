' The jobs of ElviRo, run through Form1 as the program joins it. One class, so that the tests,
' which share port 8001, run one after another.
Public Class FormJobsTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh temporary tree for each test instance, deleted again in Dispose.
    ''' </summary>
    Private ReadOnly root As String = Path.Combine(Path.GetTempPath(), "elviro-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' The same folder the installer writes into. It outlives the tests, so the constructor first
    ''' deletes the three names the tests install.
    ''' </summary>
    Private ReadOnly store As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "MessengerContent")
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own Form1.
    ''' </summary>
    Private ReadOnly form As New Form1

    ' The test host's own arguments would send Form1_Load down its open-a-file branch; the program
    ' started with no argument is what these jobs need.
    <Runtime.InteropServices.DllImport("__Internal")>
    Private Shared Function mono_runtime_set_main_args(ByVal argc As Integer, ByVal argv As String()) As Integer
    End Function

    Public Sub New()
        ' argc 1 with argv holding only the assembly path, so the program sees no file argument.
        mono_runtime_set_main_args(1, New String() {GetType(Form1).Assembly.Location})
        Directory.CreateDirectory(Path.Combine(root, "Winks"))
        Directory.CreateDirectory(Path.Combine(root, "Emoticons"))
        ' Random bytes make each file's content distinct for AssertInstalled. The space in "a
        ' b.mco" makes the URL carry %20, which the server must unescape.
        File.WriteAllBytes(Path.Combine(root, "Winks", "a b.mco"), Guid.NewGuid().ToByteArray())
        File.WriteAllBytes(Path.Combine(root, "Winks", "c.mco"), Guid.NewGuid().ToByteArray())
        ' A file without the .mco extension, which the browse test expects to stay unlisted.
        File.WriteAllText(Path.Combine(root, "Winks", "notes.txt"), "not content")
        File.WriteAllBytes(Path.Combine(root, "Emoticons", "e.mco"), Guid.NewGuid().ToByteArray())
        For Each name As String In New String() {"a b.mco", "c.mco", "e.mco"}
            ' File.Delete does not throw when the file is absent, so a clean store is fine.
            File.Delete(Path.Combine(store, name))
        Next
        ' Ends with a separator, because the form's paths are built by concatenation, as the
        ' expected command in AssociateRegistersMcoFiles shows.
        GetType(Form1).GetField("contentDirectory", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, root & Path.DirectorySeparatorChar)
        ' Show raises Load, so the form's start-up runs only after contentDirectory has been
        ' redirected.
        form.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        form.Close()
        Directory.Delete(root, True)
    End Sub

    ' Friend controls of the forms, read as the designer declares them.
    Private Shared Function Control(ByVal owner As Form, ByVal name As String) As Object
        ' A name that matches no property gives Nothing here, and GetValue then throws. The Object
        ' result leaves callers to late binding.
        Return owner.GetType().GetProperty(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Private Shared Function Items(ByVal combo As ComboBox) As String()
        ' Cast throws if any item is not a String.
        Return combo.Items.Cast(Of String)().ToArray()
    End Function

    Private Sub AssertInstalled(ByVal contentType As String, ByVal name As String)
        ' Byte equality shows that the file went through the server and the installer unchanged.
        Assert.Equal(File.ReadAllBytes(Path.Combine(root, contentType, name)), File.ReadAllBytes(Path.Combine(store, name)))
    End Sub

    <Fact>
    Public Sub StartShowsWindowWithContentTypes()
        Assert.Equal("Doogals MCO Installer", form.Text)
        Assert.Equal("Main Menu", form.Menu.MenuItems(0).Text)
        Assert.Equal(New Drawing.Size(80, 64), Control(form, "PictureBox1").Image.Size)
        Assert.Equal("ElviRo v0.2", Control(form, "Label3").Text)
        Assert.Equal(New String() {"Emoticons", "Moods", "Muggins", "Packs", "Winks"}, Items(Control(form, "cmbContentType")))
    End Sub

    <Fact>
    Public Sub BrowseListsOnlyTheChosenTypesContent()
        Control(form, "cmbContentType").SelectedItem = "Winks"
        ' Sorted because the order of a directory listing is not fixed. The absence of notes.txt
        ' shows that only .mco files are listed.
        Assert.Equal(New String() {"a b.mco", "c.mco"}, Items(Control(form, "cmbContent")).OrderBy(Function(s) s).ToArray())
        Control(form, "cmbContentType").SelectedItem = "Emoticons"
        Assert.Equal(New String() {"e.mco"}, Items(Control(form, "cmbContent")))
    End Sub

    <Fact>
    Public Sub AboutOpensAndOkClosesIt()
        Control(form, "mnuAbout").PerformClick()
        ' Single fails unless exactly one About window is open.
        Dim about As frmAbout = Application.OpenForms.OfType(Of frmAbout)().Single()
        Assert.True(about.Visible)
        Control(about, "btnOK").PerformClick()
        ' Closing a form shown modelessly disposes it.
        Assert.True(about.IsDisposed)
    End Sub

    <Fact>
    Public Sub ExitClosesWindowAndFreesPort()
        Control(form, "mnuExit").PerformClick()
        Assert.True(form.IsDisposed)
        ' Start would throw if the server still held port 8001, so this shows that Exit stopped
        ' it.
        Dim listener As New TcpListener(IPAddress.Loopback, 8001)
        listener.Start()
        listener.Stop()
    End Sub

    <Fact>
    Public Sub InstallOneHandsTheFilesUrlToTheInstaller()
        Control(form, "cmbContentType").SelectedItem = "Winks"
        Control(form, "cmbContent").SelectedItem = "a b.mco"
        Control(form, "btnInstallContent").PerformClick()
        AssertInstalled("Winks", "a b.mco")
        Assert.False(File.Exists(Path.Combine(store, "c.mco")))
    End Sub

    <Fact>
    Public Sub BulkInstallInstallsEveryFileOfTheType()
        Control(form, "cmbContentType").SelectedItem = "Winks"
        Control(form, "btnBulkInstall").PerformClick()
        AssertInstalled("Winks", "a b.mco")
        AssertInstalled("Winks", "c.mco")
        Dim progress As frmProgress = Application.OpenForms.OfType(Of frmProgress)().Single()
        Assert.Equal("Installing 2 Winks", Control(progress, "Label1").Text)
        ' One step per installed file, so two files give 2.
        Assert.Equal(2, Control(progress, "ProgressBar1").Value)
        Assert.True(Control(progress, "btnOK").Enabled)
        Control(progress, "btnOK").PerformClick()
        Assert.True(progress.IsDisposed)
    End Sub

    <Fact>
    Public Sub ServerAnswers404ForAMissingFile()
        ' WebClient throws WebException on a 404, and the status stays readable from its Response.
        Dim missing As WebException = Assert.Throws(Of WebException)(Function() New WebClient().DownloadData("http://127.0.0.1:8001/Winks/none.mco"))
        Assert.Equal(HttpStatusCode.NotFound, CType(missing.Response, HttpWebResponse).StatusCode)
    End Sub

    <Fact>
    Public Sub OpeningAFileDirectlyInstallsItAndExits()
        ' Frees port 8001 so the new process can bind its own server.
        form.Close()
        ' CodeBase is a URI; LocalPath turns it into a file path. The file argument drives the
        ' open-a-file branch.
        Dim program As Process = Process.Start(New Uri(GetType(Form1).Assembly.CodeBase).LocalPath, Path.Combine(root, "Winks", "c.mco"))
        ' WaitForExit returns False if the program is still running after 60 seconds.
        Assert.True(program.WaitForExit(60000))
        Assert.Equal(0, program.ExitCode)
        AssertInstalled("Winks", "c.mco")
    End Sub

    <Fact>
    Public Sub AssociateRegistersMcoFiles()
        ' Installed in a folder whose path has a space, the program's path is quoted in the command.
        Dim installed As String = Path.Combine(root, "Program Files") & Path.DirectorySeparatorChar
        GetType(Form1).GetField("contentDirectory", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(form, installed)
        Control(form, "mnuAssociate").PerformClick()
        ' Registry.GetValue returns the given default, Nothing, when the key or value is missing.
        Assert.Equal("MCO File", Registry.GetValue("HKEY_CLASSES_ROOT\.mco", "", Nothing))
        Assert.Equal("application/mco", Registry.GetValue("HKEY_CLASSES_ROOT\.mco", "Content Type", Nothing))
        Assert.Equal("MSN Messenger 7 Content File", Registry.GetValue("HKEY_CLASSES_ROOT\MCO File", "", Nothing))
        ' The exe path is quoted because the folder has a space, and %1 stands for the opened
        ' file.
        Assert.Equal("""" & installed & "elviRo.exe"" %1", Registry.GetValue("HKEY_CLASSES_ROOT\MCO File\shell\open\command", "", Nothing))
    End Sub

    <Fact>
    Public Sub DisassociateRemovesTheRegistration()
        Control(form, "mnuAssociate").PerformClick()
        Control(form, "mnuDisassociate").PerformClick()
        ' OpenSubKey returns Nothing for a key that does not exist.
        Assert.Null(Registry.ClassesRoot.OpenSubKey(".mco"))
        Assert.Null(Registry.ClassesRoot.OpenSubKey("MCO File"))
    End Sub
End Class
