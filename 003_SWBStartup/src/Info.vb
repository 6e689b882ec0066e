''' <summary>
''' Keeps a per-user list of desktop items in a file under the user's application data folder. When
''' the form loads, it runs one command taken from the command line and then ends the process.
''' Loading fills List from the file, creating the folder and an empty file when they are absent.
''' The first three characters of the command choose the action: err shows a dialog, del, add and
''' sav change one item, and gdi starts the desktop program once per item. After each change the
''' whole list is written back.
''' </summary>
Public Class Info
    ''' <summary>
    ''' Writes the list back to the item file, one item a line, as the commands below do.
    ''' </summary>
    Friend Sub SaveList()
        ' Each item ends with a lone carriage return; ReadAllLines treats that as a line break, so
        ' items "a" and "b" are read back as two lines with no empty third one.
        Dim k As String = ""
        For t As Integer = 0 To List.Items.Count - 1
            k = k + List.Items(t) + Chr(13)
        Next
        ' WriteAllText replaces the whole file, so the file matches List once this call returns.
        IO.File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs", k)
    End Sub
    Private Sub Info_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim UserName As String = My.User.CurrentPrincipal.Identity.Name
        Dim j, a As Integer
        For a = 1 To 100
            If UserName.Contains("\") = True Then
                j = UserName.IndexOf("\")
                UserName = Mid(UserName, j + 1)
            Else
                Exit For
            End If
        Next

        Dim k As String = ""
        For t As Integer = 0 To List.Items.Count - 1
            k += List.Items(t) + Chr(13)
        Next
    End Sub
    Private Sub Info_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim UserName As String = My.User.CurrentPrincipal.Identity.Name
        Dim j, a As Integer
        For a = 1 To 100
            If UserName.Contains("\") = True Then
                j = UserName.IndexOf("\")
                UserName = Mid(UserName, j + 1)
            Else
                Exit For
            End If
        Next

        ' Items read from the file are appended after any items already in List.
        If IO.File.Exists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs") = True Then
            List.Items.AddRange(System.IO.File.ReadAllLines(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs"))
        Else
            If IO.Directory.Exists(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data") = False Then
                IO.Directory.CreateDirectory(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data")
            End If
            ' File.Create returns an open stream; closing it at once lets later writes open the
            ' file.
            IO.File.Create(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs").Close()
        End If

        If Command() = "" Or Command() = " " Then
            MsgBox("SWBStartUp.exe is not to be executed manually.", MsgBoxStyle.Critical, "SuperWarrior Browser")
        ElseIf Mid(Command(), 1, 3) = "err" Then
            ' Characters 5 and 6 hold the code, so "err 01" opens URLReq and "err 02" opens
            ' LocSizReq.
            Select Case Mid(Command(), 5, 2)
                Case "01"
                    URLReq.ShowDialog()
                Case "02"
                    LocSizReq.ShowDialog()
                Case Else
                    MsgBox("SuperWarrior Browser is not installed properly." + Chr(13) + "Please reinstall SuperWarrior Browser", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
            End Select
        ElseIf Mid(Command(), 1, 3) = "del" Then
            ' Val reads a zero-based index from the text after the first '#', so "del#2" removes
            ' the third item and every later item moves down one.
            List.Items.RemoveAt(Val(Mid(Command(), InStr(Command(), "#") + 1)))
            Dim k As String = ""
            For t As Integer = 0 To List.Items.Count - 1
                k = k + List.Items(t) + Chr(13)
            Next
            IO.File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs", k)
        ElseIf Mid(Command(), 1, 3) = "add" Then
            ' The text after the first three characters becomes the item, so "addX" adds "X".
            List.Items.Add(Mid(Command(), 4))
            Dim k As String = ""
            For t As Integer = 0 To List.Items.Count - 1
                k = k + List.Items(t) + Chr(13)
            Next
            IO.File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs", k)
            ' The new item is last, at index Count - 1; Str puts a space before a non-negative
            ' number, so item "X" at index 3 is passed as "X# 3".
            Shell("SWBDesktop.exe " + List.Items(List.Items.Count - 1) + "#" + Str(List.Items.Count - 1), AppWinStyle.NormalNoFocus)
        ElseIf Mid(Command(), 1, 3) = "sav" Then
            ' The updated item takes item n's place, so no other item moves.
            List.Items(Val(Mid(Command(), InStr(Command(), "#") + 1))) = Mid(Command(), 4, InStr(Command(), "#") - 4)
            ' In "savabc#1", '#' is at position 7, so the 3 characters from position 4 ("abc")
            ' replace item 1.
            Dim k As String = ""
            For t As Integer = 0 To List.Items.Count - 1
                k = k + List.Items(t) + Chr(13)
            Next
            IO.File.WriteAllText(My.Computer.FileSystem.SpecialDirectories.CurrentUserApplicationData + "\Data\DeskItems.swrs", k)
        ElseIf Mid(Command(), 1, 3) = "gdi" Then
            Try
                ' Each item is passed with its index, as in add; if a Shell call fails, control
                ' goes to the Catch and later items are not started.
                For t As Integer = 0 To List.Items.Count - 1
                    Shell("SWBDesktop.exe " + List.Items(t) + "#" + Str(t), AppWinStyle.NormalNoFocus)
                Next
            Catch
                MsgBox("SWBDesktop.exe not found." + Chr(13) + "Please reinstall SuperWarrior Browser.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
            End Try
        ElseIf Mid(Command(), 1, 3) = "ctm" Then
            Dim k As String
            For t As Integer = 0 To List.Items.Count - 1
                k = Mid(List.Items(t), 1, InStr(List.Items(t), "|") - 1)
            Next
        End If
        End
    End Sub
End Class
