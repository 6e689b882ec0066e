Imports System.Net
''' <summary>
''' Self-updating form with two passes. The first pass stays hidden, fetches a remote version text
''' and ends the program if it matches the running assembly version. Otherwise the form shows
''' itself, downloads an installer and runs it. Stp drives the main button: 0 ignores clicks, 1
''' starts the download, and 2 launches the installer.
''' </summary>
Public Class Dload
    Dim Stp As Integer = 0
    Dim DURL As Object = ""
    Dim LURL As Object = ""
    Dim Op As Boolean = False
    Dim ext As String = ""
    ''' <summary>
    ''' Selects the pass: 0 for the version-text check, 1 for the installer download. Dload_Load,
    ''' the completion handler and Dload_VisibleChanged all branch on it.
    ''' </summary>
    Dim FileNo As Integer = 0
    Dim fURL As String = ""
    Private Sub Dload_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The form starts hidden, and Dload_VisibleChanged keeps it hidden while FileNo is 0.
        Me.Visible = False
        Dim FileName As String = ""
        If (FileNo = 0) Then
            ' The off-screen position keeps the silent check pass out of view even if the window
            ' is briefly shown.
            Me.Location = New System.Drawing.Point(5000, 5000)
            fURL = "http://updates.example/files/swb_upd.txt.swrn"
            FileName = "http://updates.example/files/swb_upd.txt.swrn"
        Else
            Me.Location = New System.Drawing.Point(100, 100)
            fURL = "http://updates.example/files/swb_upd.exe.swrn"
            FileName = "http://updates.example/files/swb_upd.exe.swrn"
        End If
        ' Strips one leading segment per pass up to the last slash, so "a/b/c.d" becomes "c.d".
        Do While (FileName.Contains("/"))
            FileName = Mid(FileName, InStr(FileName, "/") + 1)
        Loop
        Me.Label1.Text = "File: " + FileName
        ' InStr finds the first dot in the label text, so "File: x.txt.swrn" gives the extension
        ' "txt.swrn".
        ext = Mid(Label1.Text, InStr(Label1.Text, ".") + 1)
        Me.SaveFile.DefaultExt = ext
        Me.SaveFile.AddExtension = True

        If (FileNo = 0) Then
            Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"
        Else
            Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe"
        End If
        ' The form goes straight to ready-to-download and fires the download with no user click.
        Stp = 1

        Call Me.Button1_Click(sender, e)
        Me.Hide()

    End Sub

    Private Sub WebClient_DownloadFileCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs) Handles WebClient.DownloadFileCompleted
        ' Any download error, including cancellation, ends the whole program at once.
        If (e.Error IsNot Nothing) Then End
        Me.Label2.Text = "Update downloaded successfully"
        Me.ProgressBar1.Value = 0
        Me.Label2.Visible = True
        Stp = 2
        Me.Button1.Text = "&Install"
        Me.Button1.Enabled = True
        Me.Button2.Text = "&Close"
        If (FileNo = 0) Then
            Dim ServerVersion As String = ""
            Try
                ' If the downloaded version file cannot be read, the program ends quietly.
                ServerVersion = (IO.File.ReadAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"))
            Catch

                End
            End Try
            If (ServerVersion = My.Application.Info.Version.Major.ToString() + "." + My.Application.Info.Version.Minor.ToString() + "." + My.Application.Info.Version.Build.ToString() + "." + My.Application.Info.Version.Revision.ToString()) Then
                End
            Else
                ' Switching to pass 1 before the setup below sends every FileNo test in this block
                ' down the installer branch. Setting Visible afterwards also makes
                ' Dload_VisibleChanged keep the form shown.
                FileNo = 1
                Me.Visible = True
                Stp = 0
                Me.Label2.Text = "New update available"
                Me.Label3.Text = ""
                Me.Button1.Text = "&Update"
                Me.Button2.Text = "&Cancel"
                Dim FileName As String = ""
                If (FileNo = 0) Then
                    Me.Location = New System.Drawing.Point(5000, 5000)
                    fURL = "http://updates.example/files/swb_upd.txt.swrn"
                    FileName = "http://updates.example/files/swb_upd.txt.swrn"
                Else
                    Me.Location = New System.Drawing.Point(100, 100)
                    fURL = "http://updates.example/files/swb_upd.exe.swrn"
                    FileName = "http://updates.example/files/swb_upd.exe.swrn"
                End If
                Do While (FileName.Contains("/"))
                    FileName = Mid(FileName, InStr(FileName, "/") + 1)
                Loop
                Me.Label1.Text = "File: " + FileName
                ext = Mid(Label1.Text, InStr(Label1.Text, ".") + 1)
                Me.SaveFile.DefaultExt = ext
                Me.SaveFile.AddExtension = True
                If (FileNo = 0) Then
                    Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.txt"
                Else
                    Me.SaveFile.FileName = My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe"
                End If
                ' Stp is set back to 1 so the user's Update click starts the installer download.
                ' Stp only reaches 2 again when that download completes.
                Stp = 1
                Me.Focus()
            End If
        End If

    End Sub

    Private Sub WebClient_DownloadProgressChanged(ByVal sender As Object, ByVal e As System.Net.DownloadProgressChangedEventArgs) Handles WebClient.DownloadProgressChanged
        Me.ProgressBar1.Value = e.ProgressPercentage
        Me.Label2.Visible = False

        ' Decimal keeps the two-place rounding exact. For example, 1536 bytes is 1.5 after
        ' dividing by 1024, so it shows "1.5KB".
        Dim Received As Decimal = e.BytesReceived
        Dim ReceivedText As String
        Dim Total As Decimal = e.TotalBytesToReceive
        Dim TotalText As String
        ReceivedText = "0B"
        TotalText = "0B"
        ' Branches are tested from gigabytes down, so each value takes the largest fitting unit.
        ' For example, 3145728 is at least 1048576, which gives "3MB".
        If (Received < 1024) Then
            Received = Decimal.Round(Received, 2)
            ReceivedText = Received.ToString() + "B"
        ElseIf (Received >= (1073741824)) Then
            Received = Received / (1073741824)
            Received = Decimal.Round(Received, 2)
            ReceivedText = Received.ToString() + "GB"
        ElseIf (Received >= (1048576)) Then
            Received = Received / (1048576)
            Received = Decimal.Round(Received, 2)
            ReceivedText = Received.ToString() + "MB"
        ElseIf (Received >= (1024)) Then
            Received = Received / (1024)
            Received = Decimal.Round(Received, 2)
            ReceivedText = Received.ToString() + "KB"
        End If
        ' Total uses the same unit ladder as Received, and any value below 1024, negative ones
        ' included, falls into the plain-byte branch.
        If (Total < 1024) Then
            Total = Decimal.Round(Total, 2)
            TotalText = Total.ToString() + "B"
        ElseIf (Total >= (1073741824)) Then
            Total = Total / (1073741824)
            Total = Decimal.Round(Total, 2)
            TotalText = Total.ToString() + "GB"
        ElseIf (Total >= (1048576)) Then
            Total = Total / (1048576)
            Total = Decimal.Round(Total, 2)
            TotalText = Total.ToString() + "MB"
        ElseIf (Total >= (1024)) Then
            Total = Total / (1024)
            Total = Decimal.Round(Total, 2)
            TotalText = Total.ToString() + "KB"
        End If
        Label3.Text = ReceivedText + "/" + TotalText

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Stp 0 makes the button do nothing, so clicks while the state is being set up are
        ' ignored.
        If (Stp = 0) Then Exit Sub
        If (Stp = 1) Then
            Me.Button1.Text = "Updating..."
            Me.Button1.Enabled = False
            Me.Label2.Text = "Connecting to server..."
            ' The save path comes from SaveFile.FileName, which Dload_Load and the completion
            ' handler set. The dialog itself never has to be shown.
            WebClient.DownloadFileAsync(New System.Uri(fURL), Me.SaveFile.FileName)
        ElseIf (Stp = 2) Then
            ' Quote marks around the path keep its spaces together. The updater then ends, so only
            ' the launched installer keeps running.
            Shell(Chr(34) + My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\SuperWarrior Browser.exe" + Chr(34), AppWinStyle.Hide)
            End
        End If
    End Sub

    Private Sub SaveFile_FileOk(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles SaveFile.FileOk
        Me.Button1.Text = "&Start"
        Me.Label2.Text = "Please click Start to begin downloading."
        ' Accepting the save dialog re-arms the download state and starts it at once through
        ' Button1_Click.
        Stp = 1
        Me.Button3.Visible = False
        Call Me.Button1_Click(sender, e)
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Button3 starts the download through the same Button1_Click path, so it does nothing
        ' unless Stp is 1.
        Op = True
        Call Me.Button1_Click(sender, e)
        Me.Button3.Visible = False
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Only an active or pending download asks for confirmation. In any other state, Close ends
        ' the program outright.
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

    ''' <summary>
    ''' Setting Visible to the value it already holds does not raise this event again, so the
    ''' handler does not loop.
    ''' </summary>
    Private Sub Dload_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If (FileNo = 0) Then
            Me.Visible = False
        Else
            Me.Visible = True
        End If
    End Sub
End Class
