''' <summary>
''' Lets the user supply a replacement URL for a list entry named on the command line, which carries
''' the shown URL before "|" and a list index after "#". Load shows the old URL; Button1 checks the
''' typed address, points Info's browser at it, swaps that Info.List entry for the new one, launches
''' SWBDesktop with the new URL plus the command-line tail, and ends. Button2 removes the entry,
''' saves the list and ends.
''' </summary>
Public Class URLReq

    ''' <summary>
    ''' Closes by the user or Task Manager are cancelled; any other close reason ends the whole
    ''' program.
    ''' </summary>
    Private Sub URLReq_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If e.CloseReason = CloseReason.UserClosing Then
            MsgBox("Please enter the requirements.")
            e.Cancel = True
        ElseIf e.CloseReason = CloseReason.TaskManagerClosing Then
            MsgBox("Please enter the requirements.")
            e.Cancel = True

        Else
            End

        End If

    End Sub

    Private Sub URLReq_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MsgBox(Command())

        ' The shown URL runs from character 8, after "err 01 ", to the character before the "|";
        ' with "|" at 20, characters 8 to 19 are shown.
        Label2.Text = Mid(Command(), 8, InStr(Command(), "|") - 8)
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ' Only an empty box or a single space is rejected; two spaces go on to the Uri check.
        If TextBox1.Text = "" Or TextBox1.Text = " " Then
            MsgBox("Please enter a valid URL.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
        Else
            Try
                Dim Uri As New System.Uri(TextBox1.Text)
                Info.WebBrowser1.Url = Uri

                Dim OName As String = TextBox1.Text & Mid(Command(), InStr(Command(), "|"), InStr(Command(), "#") - 1)
                Dim NName As String = TextBox1.Text & Mid(Command(), InStr(Command(), "|"))
                ' Val reads the digits after "#", so a command line ending "#3" removes the entry
                ' at index 3 before the new name is appended.
                Info.List.Items.RemoveAt(Val(Mid(Command(), InStr(Command(), "#") + 1)))
                Info.List.Items.Add(OName)

                Shell("SWBDesktop " & NName, AppWinStyle.NormalNoFocus)
                End
            Catch ex As UriFormatException
                Try
                    Dim Uri As New System.Uri("http://" & TextBox1.Text)
                    Info.WebBrowser1.Url = Uri

                    Dim OName As String = "http://" & TextBox1.Text & Mid(Command(), InStr(Command(), "|"), InStr(Command(), "#") - 1)
                    Dim NName As String = "http://" & TextBox1.Text & Mid(Command(), InStr(Command(), "|"))
                    Info.List.Items.RemoveAt(Val(Mid(Command(), InStr(Command(), "#") + 1)))
                    Info.List.Items.Add(OName)

                    Shell("SWBDesktop " & NName, AppWinStyle.NormalNoFocus)
                    MsgBox("SWBDesktop " & NName)
                    End
                Catch
                    MsgBox("Please enter a valid URL.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
                End Try
            End Try
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Try
            ' Whether removing and saving succeed or fail, the program ends.
            Info.List.Items.RemoveAt(Val(Mid(Command(), InStr(Command(), "#") + 1)))
            Info.SaveList()
            End
        Catch
            End
        End Try
    End Sub
End Class
