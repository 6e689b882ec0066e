''' <summary>
''' Asks for a desktop item's location and size. The command line carries the item after "err 02 "
''' and its list index after "#". Load shows the item. Button1 puts four numbers after the item's
''' fourth "|" and restarts SWBDesktop with the same "#index" tail, while Button2 drops the item
''' from Info's list. A user's close is refused, so only a button, or another close reason, ends the
''' program.
''' </summary>
Public Class LocSizReq

    Private Sub LocSizReq_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If e.CloseReason = CloseReason.UserClosing Or e.CloseReason = CloseReason.TaskManagerClosing Then
            MsgBox("Please enter the requirements.")
            e.Cancel = True
        Else
            End
        End If

    End Sub

    Private Sub LocSizReq_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The item runs from character 8, after "err 02 ", up to the "#".
        Label2.Text = Mid(Command(), 8, InStr(Command(), "#") - 8)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If IsNumeric(TextBox1.Text) And IsNumeric(TextBox2.Text) And IsNumeric(TextBox3.Text) And IsNumeric(TextBox4.Text) Then
            ' URL, scroll bars and auto refresh are kept as they stand, up to the fourth "|".
            Dim Bar As Integer = 0
            For t As Integer = 1 To 4
                ' Each search starts just after the previous "|", so Bar ends on the fourth one;
                ' for "u|1|0|5|..." Bar is 8.
                Bar = InStr(Bar + 1, Label2.Text, "|")
            Next
            Dim NName As String = Mid(Label2.Text, 1, Bar) & TextBox1.Text & "|" & TextBox2.Text & "|" & TextBox3.Text & "|" & TextBox4.Text & Mid(Command(), InStr(Command(), "#"))

            Shell("SWBDesktop " & NName, AppWinStyle.NormalNoFocus)
            End
        Else
            MsgBox("Please enter numbers for the location and size.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Val reads the number after "#" and stops at its first non-digit.
        Info.List.Items.RemoveAt(Val(Mid(Command(), InStr(Command(), "#") + 1)))
        Info.SaveList()
        End
    End Sub
End Class
