Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports dongle

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

' The key program as a person meets it: the trial screen made and shown as the program does,
' its System file beside the running program.
Public Class DongleTests
    Implements IDisposable

    Private ReadOnly systemFile As String = Path.Combine(Application.StartupPath, "System")

    Public Sub Dispose() Implements IDisposable.Dispose
        EndProgram()
        Remove(systemFile)
    End Sub

    ' Ends what a test left open. Each Application.Exit leaves a quit message behind that would end
    ' the next modal dialog at once: the test's own and this one are both taken here.
    Friend Shared Sub EndProgram()
        Application.Exit()
        Application.DoEvents()
        Application.DoEvents()
    End Sub

    Friend Shared Sub Remove(ByVal file As String)
        If IO.File.Exists(file) Then
            IO.File.SetAttributes(file, FileAttributes.Normal)
            IO.File.Delete(file)
        End If
    End Sub

    ' Pumps the window messages, timers included, until the condition holds or 15 seconds pass.
    Friend Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline As Date = Date.Now.AddSeconds(15)
        Do Until condition() OrElse Date.Now > deadline
            Application.DoEvents()
            Thread.Sleep(50)
        Loop
        Return condition()
    End Function

    Private Shared Function Start() As demo
        Dim f As New demo
        f.Show()
        Return f
    End Function

    ' Writes the System file as the program does: the expiry date, Crypt-encoded.
    Private Sub WriteExpiry(ByVal daysLeft As Integer)
        File.WriteAllText(systemFile, New demo().Crypt(Date.Now.AddDays(daysLeft).ToShortDateString) & vbCrLf)
    End Sub

    Private Shared Sub Click(ByVal control As Control)
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(control, {EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub FirstRunWritesTheEncodedFileAndGives30Days()
        Assert.False(File.Exists(systemFile))
        Dim f As demo = Start()
        Dim line As String = File.ReadAllLines(systemFile)(0)
        Assert.NotEqual(Date.Now.AddDays(30).ToShortDateString, line)
        Assert.Equal(Date.Now.AddDays(30).ToShortDateString, f.Crypt(line))
        Assert.True(File.GetAttributes(systemFile).HasFlag(FileAttributes.ReadOnly))
        Assert.Equal("This trial expires in 30 days!!", f.Controls("Label1").Text)
        Assert.True(f.Controls("btnC").Enabled)
    End Sub

    <Fact>
    Public Sub LaterRunReadsTheFile()
        WriteExpiry(1)
        Dim f As demo = Start()
        Assert.Equal("This trial expires in 1 day!!", f.Controls("Label1").Text)
        Assert.True(f.Controls("btnC").Enabled)
    End Sub

    <Fact>
    Public Sub ExpiredTrialOnlyExits()
        WriteExpiry(0)
        Dim f As demo = Start()
        Assert.Equal("This trial has expired!!", f.Controls("Label1").Text)
        Dim btnC As Button = f.Controls("btnC")
        Assert.Equal("Exit", btnC.Text)
        btnC.PerformClick()
        Assert.True(f.IsDisposed)
        Assert.Empty(Application.OpenForms)
    End Sub

    <Fact>
    Public Sub XEndsTheProgram()
        Dim f As demo = Start()
        Click(f.Controls("Label2"))
        Assert.True(f.IsDisposed)
    End Sub

    <Fact>
    Public Sub CryptTwiceGivesTheTextBack()
        Dim f As New demo
        Assert.NotEqual("12/15/2026", f.Crypt("12/15/2026"))
        Assert.Equal("12/15/2026", f.Crypt(f.Crypt("12/15/2026")))
    End Sub

    ' Under Mono a program started as "mono dongle.exe" is named mono-sgen, so the running
    ' instances here are processes named like the program: copies of sleep called "dongle".
    <Fact>
    Public Sub OnlyASecondInstanceEndsTheProgram()
        Dim instance As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName(), "dongle")
        Directory.CreateDirectory(Path.GetDirectoryName(instance))
        File.Copy("/bin/sleep", instance)
        Dim instances As New List(Of Process)
        Try
            instances.Add(Process.Start(instance, "60"))
            Assert.True(WaitFor(Function() Process.GetProcessesByName("dongle").Length = 1))
            Dim f As demo = Start()
            f.CheckForExistingInstance()
            Assert.False(f.IsDisposed)
            instances.Add(Process.Start(instance, "60"))
            Assert.True(WaitFor(Function() Process.GetProcessesByName("dongle").Length = 2))
            f.CheckForExistingInstance()
            Assert.True(f.IsDisposed)
        Finally
            instances.ForEach(Sub(p) p.Kill())
            Directory.Delete(Path.GetDirectoryName(instance), True)
        End Try
    End Sub

    <Fact>
    Public Sub ContinueOpensTheKeyWindowWhichLocksWhileTheKeyIsOutAndEndsTheProgram()
        Dim f As demo = Start()
        Dim key As Byte() = File.ReadAllBytes(systemFile)
        CType(f.Controls("btnC"), Button).PerformClick()
        Assert.False(f.Visible)
        Dim window As dongle.dongle = Application.OpenForms.OfType(Of dongle.dongle)().Single()
        Assert.True(window.Visible)
        Assert.Equal(FormWindowState.Normal, window.WindowState)

        Remove(systemFile)
        Assert.True(WaitFor(Function() window.TopMost AndAlso window.WindowState = FormWindowState.Maximized))
        Assert.Equal(FormBorderStyle.None, window.FormBorderStyle)

        File.WriteAllBytes(systemFile, key)
        Assert.True(WaitFor(Function() Not window.TopMost AndAlso window.WindowState = FormWindowState.Normal AndAlso window.Width < Screen.PrimaryScreen.Bounds.Width))
        Assert.NotEqual(FormBorderStyle.None, window.FormBorderStyle)

        ' Closing the window ends the program, the hidden trial screen with it.
        window.Close()
        Assert.True(f.IsDisposed)
    End Sub
End Class
