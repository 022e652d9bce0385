Imports System.IO

Public Class dongle

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ' The key is the trial's System file beside the program, on the USB thumb drive: while it is
    ' missing the window covers the whole screen until it is back.
    Private Sub CheckKey(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load, Timer1.Tick
        If File.Exists(Application.StartupPath & "\System") Then
            lblKey.Text = "The USB Security Key is present." & vbCrLf & "The desktop is unlocked."
            If TopMost Then
                WindowState = FormWindowState.Normal
                FormBorderStyle = FormBorderStyle.Sizable
                TopMost = False
            End If
        ElseIf Not TopMost Then
            lblKey.Text = "The desktop is locked." & vbCrLf & "Put the USB Security Key back."
            FormBorderStyle = FormBorderStyle.None
            WindowState = FormWindowState.Maximized
            TopMost = True
        End If
    End Sub

    Private Sub dongle_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' The trial screen is only hidden, so the program ends with this window.
        Application.Exit()
    End Sub
End Class
