Imports System.IO
Imports System.Reflection

Public Class Form1
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ' Class Variables
    Private drive As String


    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        Dim resource As String = "UsbSecurityKey.exe"
        ' The packed key program, which Install writes to the drive; closed when done.
        Using inputStream As IO.Stream = GetResourceStream(resource)

            ' If we have a stream then fire the Install sub
            If Not IsNothing(inputStream) Then

                Install(inputStream)
            Else
                MessageBox.Show(resource, "Resource Not Found", _
                    MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

            End If
        End Using

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim Asm As [Assembly] = [Assembly].GetExecutingAssembly()
        Debug.WriteLine("Assembly Name: " & Asm.GetName().Name)
        Debug.WriteLine("Resources:")
        ' Debug builds only; lists the full names the suffix match must hit.
        Debug.WriteLine(Join(Asm.GetManifestResourceNames(), vbNewLine))

    End Sub

    ' Retrieve packed resource. Resource is a file name with extension, like "UsbSecurityKey.exe"
    Private Function GetResourceStream(ByVal resource As String) As IO.Stream
        Dim asm As [Assembly] = [Assembly].GetExecutingAssembly()
        Dim matchedResource As IO.Stream = Nothing, resourceName As String

        Dim resources As String() = asm.GetManifestResourceNames()
        Dim i As Integer
        ' The first name ending with the file name wins, e.g.
        ' "usbsecuritykeylaunch.UsbSecurityKey.exe"; Nothing is returned when none match.
        For i = 0 To resources.Length - 1
            resourceName = resources(i)

            ' Resources embedded as Visual Studio project resources are appended with
            ' a project namespace reference. Regardless the location the resource is 
            ' stored in, the resource entry will end with "[resource].exe"
            If resourceName.EndsWith(resource) Then
                matchedResource = asm.GetManifestResourceStream(resourceName)
                Exit For
            End If
        Next i

        Return matchedResource
    End Function


    Private Sub Install(ByVal inputStream As IO.Stream)
        Dim objDialog As New FolderBrowserDialog
        Dim destPath As String
        With objDialog
            .RootFolder = Environment.SpecialFolder.Desktop
            .SelectedPath = "c:\"
            .Description = "Select the USB thumb drive then click OK"
            If .ShowDialog = DialogResult.OK Then
                drive = .SelectedPath
            Else
                ' Cancelling changes nothing and leaves the form open.
                Return
            End If
        End With


        destPath = drive + "\Startup.exe"
        ' Any earlier copy is deleted first; deleting a missing file raises no error.
        File.Delete(destPath)
        ' Write the packed program to the new location.
        Using outputStream As FileStream = File.Create(destPath)
            inputStream.CopyTo(outputStream)
        End Using
        ' The started program inherits this working directory, so Startup.exe runs with the chosen
        ' drive as its current folder.
        System.IO.Directory.SetCurrentDirectory(drive)
        Process.Start(destPath)
        Application.Exit()
    End Sub
End Class
