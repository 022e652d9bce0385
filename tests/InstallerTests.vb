Imports System.IO
Imports usbsecuritykeylaunch

' The installer as a person meets it: Form1 shown, Install Now pressed, the folder dialog answered.
Public Class InstallerTests
    Implements IDisposable

    ' The stand-in for the USB thumb drive: a new folder in the home folder, which the dialog lists
    ' under "Personal".
    Private ReadOnly drive As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.Personal), "usbkey-" & Path.GetRandomFileName())
    Private ReadOnly installerFolder As String = Path.GetDirectoryName(GetType(Form1).Assembly.Location)
    Private ReadOnly installer As Form1

    Public Sub New()
        Directory.CreateDirectory(drive)
        ' The README starts the installer from its own folder.
        Directory.SetCurrentDirectory(installerFolder)
        installer = New Form1
        installer.Show()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Directory.SetCurrentDirectory(installerFolder)
        DongleTests.EndProgram()
        DongleTests.Remove(Path.Combine(drive, "System"))
        Directory.Delete(drive, True)
    End Sub

    ' Presses Install Now and answers the folder dialog as a user would: opens "Personal", selects
    ' the drive's folder and presses the button.
    Private Sub InstallNow(ByVal button As String)
        Dim answer As New Timer With {.Interval = 200}
        AddHandler answer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(d) d.Text = "Browse For Folder")
                If dialog Is Nothing Then Return
                answer.Stop()
                Dim tree As TreeView = dialog.Controls.OfType(Of TreeView)().Single()
                Dim personal As TreeNode = tree.Nodes(0).Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Personal")
                personal.Expand()
                tree.SelectedNode = personal.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = Path.GetFileName(drive))
                dialog.Controls.OfType(Of Button)().First(Function(b) b.Text = button).PerformClick()
            End Sub
        answer.Start()
        CType(installer.Controls("Button1"), Button).PerformClick()
        answer.Dispose()
    End Sub

    ' Also started from another working folder, as a shortcut may: the installer has the key
    ' program packed within.
    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub InstallNowStartsTheKeyProgramFromTheChosenDrive(ByVal fromOwnFolder As Boolean)
        If Not fromOwnFolder Then Directory.SetCurrentDirectory(Path.GetTempPath())
        InstallNow("OK")
        Assert.True(File.Exists(Path.Combine(drive, "Startup.exe")))
        Assert.True(installer.IsDisposed)
        ' The key program started from the drive writes its trial file there.
        Assert.True(DongleTests.WaitFor(Function() File.Exists(Path.Combine(drive, "System"))))
        Dim started As Process = Process.GetProcesses().Single(
            Function(p) File.Exists("/proc/" & p.Id & "/cmdline") AndAlso File.ReadAllText("/proc/" & p.Id & "/cmdline").Contains(drive))
        started.Kill()
        started.WaitForExit()
    End Sub

    <Fact>
    Public Sub CancelCopiesNothingAndKeepsTheWindow()
        InstallNow("Cancel")
        Assert.Empty(Directory.GetFiles(drive))
        Assert.False(installer.IsDisposed)
        Assert.True(installer.Visible)
    End Sub
End Class
