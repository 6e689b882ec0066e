Imports System.Net
Public Class Dload
    Dim Stp As Integer = 0
    Dim DURL As Object = ""
    Dim LURL As Object = ""
    Dim Op As Boolean = False
    Dim ext As String = ""
    Dim cjb As Integer = 0
    Dim fURL As String = ""
    Private Sub Dload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Visible = False
        Dim nms As String = ""
        If (cjb = 0) Then
            Me.Location = New System.Drawing.Point(5000, 5000)
            fURL = "http://updates.example/files/swb_upd.txt.swrn"
            nms = "http://updates.example/files/swb_upd.txt.swrn"
        Else
            Me.Location = New System.Drawing.Point(100, 100)
            fURL = "http://updates.example/files/swb_upd.exe.swrn"
            nms = "http://updates.example/files/swb_upd.exe.swrn"
        End If
        Do While (nms.Contains("/"))
            nms = Mid(nms, InStr(nms, "/") + 1)
        Loop
        Me.Label1.Text = "File: " + nms
        ext = Mid(Label1.Text, InStr(Label1.Text, ".") + 1)
        Me.SaveFile.DefaultExt = ext
        Me.SaveFile.AddExtension = True

        If (cjb = 0) Then
            Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"
        Else
            Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe"
        End If
        Stp = 1

        Call Me.Button1_Click(sender, e)
        Me.Hide()

    End Sub

    Private Sub WebClient_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient.DownloadFileCompleted
        If (e.Error IsNot Nothing) Then End
        Me.Label2.Text = "Update downloaded successfully"
        Me.ProgressBar1.Value = 0
        Me.Label2.Visible = True
        Stp = 2
        Me.Button1.Text = "&Install"
        Me.Button1.Enabled = True
        Me.Button2.Text = "&Close"
        If (cjb = 0) Then
            Dim versio As String = ""
            Try
                versio = (IO.File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"))
            Catch

                End
            End Try
            If (versio = My.Application.Info.Version.Major.ToString() + "." + My.Application.Info.Version.Minor.ToString() + "." + My.Application.Info.Version.Build.ToString() + "." + My.Application.Info.Version.Revision.ToString()) Then
                End
            Else
                cjb = 1
                Me.Visible = True
                Stp = 0
                Me.Label2.Text = "New update available"
                Me.Label3.Text = ""
                Me.Button1.Text = "&Update"
                Me.Button2.Text = "&Cancel"
                Dim nms As String = ""
                If (cjb = 0) Then
                    Me.Location = New System.Drawing.Point(5000, 5000)
                    fURL = "http://updates.example/files/swb_upd.txt.swrn"
                    nms = "http://updates.example/files/swb_upd.txt.swrn"
                Else
                    Me.Location = New System.Drawing.Point(100, 100)
                    fURL = "http://updates.example/files/swb_upd.exe.swrn"
                    nms = "http://updates.example/files/swb_upd.exe.swrn"
                End If
                Do While (nms.Contains("/"))
                    nms = Mid(nms, InStr(nms, "/") + 1)
                Loop
                Me.Label1.Text = "File: " + nms
                ext = Mid(Label1.Text, InStr(Label1.Text, ".") + 1)
                Me.SaveFile.DefaultExt = ext
                Me.SaveFile.AddExtension = True
                If (cjb = 0) Then
                    Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"
                Else
                    Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe"
                End If
                Stp = 1
                Me.Focus()
            End If
        End If

    End Sub

    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient.DownloadProgressChanged
        Me.ProgressBar1.Value = e.ProgressPercentage
        Me.Label2.Visible = False

        Dim rcvd As Decimal = e.BytesReceived
        Dim nw As String
        Dim ttll As Decimal = e.TotalBytesToReceive
        Dim nw2 As String
        nw = "0B"
        nw2 = "0B"
        If (rcvd < 1024) Then
            rcvd = Decimal.Round(rcvd, 2)
            nw = rcvd.ToString() + "B"
        ElseIf (rcvd >= (1073741824)) Then
            rcvd = rcvd / (1073741824)
            rcvd = Decimal.Round(rcvd, 2)
            nw = rcvd.ToString() + "GB"
        ElseIf (rcvd >= (1048576)) Then
            rcvd = rcvd / (1048576)
            rcvd = Decimal.Round(rcvd, 2)
            nw = rcvd.ToString() + "MB"
        ElseIf (rcvd >= (1024)) Then
            rcvd = rcvd / (1024)
            rcvd = Decimal.Round(rcvd, 2)
            nw = rcvd.ToString() + "KB"
        End If
        If (ttll < 1024) Then
            ttll = Decimal.Round(ttll, 2)
            nw2 = ttll.ToString() + "B"
        ElseIf (ttll >= (1073741824)) Then
            ttll = ttll / (1073741824)
            ttll = Decimal.Round(ttll, 2)
            nw2 = ttll.ToString() + "GB"
        ElseIf (ttll >= (1048576)) Then
            ttll = ttll / (1048576)
            ttll = Decimal.Round(ttll, 2)
            nw2 = ttll.ToString() + "MB"
        ElseIf (ttll >= (1024)) Then
            ttll = ttll / (1024)
            ttll = Decimal.Round(ttll, 2)
            nw2 = ttll.ToString() + "KB"
        End If
        Label3.Text = nw + "/" + nw2

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If (Stp = 0) Then Exit Sub
        If (Stp = 1) Then
            Me.Button1.Text = "Updating..."
            Me.Button1.Enabled = False
            Me.Label2.Text = "Connecting to server..."
            WebClient.DownloadFileAsync(New System.Uri(fURL), Me.SaveFile.FileName)
        ElseIf (Stp = 2) Then
            Dim HruSd As String = "" + _
                         Chr(34) + My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe" + Chr(34)
            Shell(HruSd, AppWinStyle.Hide)
            End
        End If
    End Sub

    Private Sub SaveFile_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFile.FileOk
        Me.Button1.Text = "&Start"
        Me.Label2.Text = "Please click Start to begin downloading."
        Stp = 1
        Me.Button3.Visible = False
        Call Me.Button1_Click(sender, e)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Op = True
        Call Me.Button1_Click(sender, e)
        Me.Button3.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        If (Stp = 1) Then
            If (MsgBox("Are you sure you want to cancel the download?", vbYesNo, "File Download") = vbNo) Then
                Exit Sub
            Else
                Me.WebClient.CancelAsync()
                End
            End If
        Else
            End
        End If
    End Sub

    Private Sub Dload_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If (cjb = 0) Then
            Me.Visible = False
        Else
            Me.Visible = True
        End If
    End Sub
End Class
