' Runs a trial gate for the application. On load it keeps an expiry date, scrambled with Crypt, in
' a hidden file named System beside the executable, and creates that file with a date 30 days
' ahead on first run. The days left decide the label text and whether the continue button becomes
' an Exit button. Timer1 counts a wait down and enables that button, and btnC_Click either exits
' or hides this form and shows the dongle window.
Imports System.IO

Public Class demo

    <STAThread()> _
    Public Shared Sub Main()
        Application.Run(My.Forms.demo)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Counts timer ticks in steps of 1000, and Timer1_Tick maps each multiple to the countdown
    ''' text.
    ''' </summary>
    Dim x As Integer
    ''' <summary>
    ''' Whole days from today until the stored expiry date, set in demo_Load.
    ''' </summary>
    Dim cnt As Integer

    Private Sub demo_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only the first run writes the file, so later runs keep the original expiry instead of
        ' restarting the trial.
        If Not File.Exists(Application.StartupPath & "\System") Then
            Dim oWrite As StreamWriter
            oWrite = New StreamWriter(Application.StartupPath & "\System", False)
            oWrite.WriteLine(Crypt(Date.Now.AddDays(30).ToShortDateString))
            oWrite.Close()
            Dim VBAttributes As FileAttributes
            VBAttributes = FileAttributes.Hidden Or FileAttributes.ReadOnly Or FileAttributes.Compressed Or FileAttributes.System
            File.SetAttributes(Application.StartupPath & "\System", VBAttributes)
        End If

        Dim oRead As StreamReader
        Dim tmp As String
        oRead = New StreamReader(Application.StartupPath & "\System")
        ' Crypt undoes its own scrambling, so the same call that wrote the date reads it back.
        tmp = Crypt(oRead.ReadLine)
        Dim today As Date = CDate(Date.Now.ToShortDateString)
        Dim ins As Date = CDate(tmp)
        oRead.Close()
        ' Example: an expiry 30 days after first run gives 30 on that day, 1 on day 29 and 0 on
        ' day 30, which counts as expired.
        cnt = DateDiff(DateInterval.Day, today, ins)
        lblDays.Text = "This trial of Desktop USB Security Key will run for 30 Days." & vbCrLf & vbCrLf & "You may purchase the product by clicking on the link below." & vbCrLf & vbCrLf & "Thank you for evaluating Desktop USB Security Key!!"
        If cnt > 1 Then
            Label1.Text = "This trial expires in " & cnt & " days!!"
            btnC.Enabled = True
        End If
        If cnt = 1 Then
            Label1.Text = "This trial expires in " & cnt & " day!!"
            btnC.Enabled = True
        End If
        ' On expiry the countdown is stopped and hidden, and the button's text becomes Exit, which
        ' btnC_Click checks.
        If cnt < 1 Then
            Timer1.Enabled = False
            lblCount.Visible = False
            Label1.Text = "This trial has expired!!"
            btnC.Text = "Exit"
            btnC.Enabled = True
        End If
    End Sub

    Public Function Crypt(ByVal Text As String) As String
        Dim key As String
        ' Flips each character across 128, so codes 0 to 127 move up and codes above 128 move
        ' down; '1' (49) becomes 177 and then 49 again.
        For i = 1 To Len(Text)
            If Asc(Mid(Text, i, 1)) < 128 Then
                key = Asc(Mid(Text, i, 1)) + 128
            ElseIf Asc(Mid(Text, i, 1)) > 128 Then
                key = Asc(Mid(Text, i, 1)) - 128
            End If
            Mid(Text, i, 1) = Chr(key)
        Next
        Return Text
    End Function

    Public Function CheckForExistingInstance() As Boolean
        ' More than one process named dongle means this one is a second copy, so it quits.
        If Diagnostics.Process.GetProcessesByName("dongle").Length > 1 Then
            Application.Exit()
        End If
    End Function


    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        x += 1000
        ' Ten ticks show Wait 10 to Wait 1, and the eleventh shows Wait 0, stops the timer and
        ' enables the button.
        Select Case x
            Case 1000
                lblCount.Text = "Wait 10"
            Case 2000
                lblCount.Text = "Wait 9"
            Case 3000
                lblCount.Text = "Wait 8"
            Case 4000
                lblCount.Text = "Wait 7"
            Case 5000
                lblCount.Text = "Wait 6"
            Case 6000
                lblCount.Text = "Wait 5"
            Case 7000
                lblCount.Text = "Wait 4"
            Case 8000
                lblCount.Text = "Wait 3"
            Case 9000
                lblCount.Text = "Wait 2"
            Case 10000
                lblCount.Text = "Wait 1"
            Case 11000
                lblCount.Text = "Wait 0"
                Timer1.Enabled = False
                btnC.Enabled = True
        End Select

    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start("http://shop.example/desktop-usb-security-key")
        Application.Exit()
    End Sub

    Private Sub btnC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnC.Click
        ' The Exit text is only set when the trial has expired; otherwise this form hides and the
        ' dongle window takes over.
        If btnC.Text = "Exit" Then
            Application.Exit()
        Else
            Dim keyWindow As New dongle
            Hide()
            keyWindow.Show()
        End If

    End Sub

    Private Sub lblDays_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDays.Click

    End Sub

    Private Sub Label2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label2.Click
        Application.Exit()
    End Sub
End Class
