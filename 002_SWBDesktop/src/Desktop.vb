''' <summary>
''' Shows a web page in a small, normally borderless window that is driven by its command line,
''' whose pipe-separated fields are: URL, y or n for scroll bars, refresh count, S/M/H unit, X, Y,
''' width, height, then a tail starting at "#". Desktop_Load parses those fields into the browser,
''' the auto-refresh controls and the window geometry, then hides the toolbar. Closing rebuilds the
''' same layout from the current state and passes it to SWBStartUp.exe with "sav", keeping the "#"
''' tail unchanged. The refresh text boxes are filtered on KeyDown and again on TextChanged, and
''' AutoRef_Click checks them before AutoRef becomes checked. AutoRef's check state starts or stops
''' Timer, whose Tick refreshes the page. Hovering TopBar shows the toolbar and leaving the toolbar
''' hides it, each time moving the top edge 25 pixels so the page stays in place, and while the
''' window is borderless the toolbar also serves as a drag handle.
''' </summary>
Public Class Desktop


    ''' <summary>
    ''' Last Type_AutoRef text that passed the TextChanged check. Rejected text is replaced with it,
    ''' and it is Nothing until some text has been accepted.
    ''' </summary>
    Private AcceptedType As String
    ''' <summary>
    ''' Last Time_AutoRef text that passed the TextChanged check (numeric or empty). It is restored
    ''' whenever new text fails.
    ''' </summary>
    Private AcceptedTime As String

    Public Sub New()
        InitializeComponent()
        ' ToolStrip_MouseDown has no Handles clause, so this line is the only thing that connects
        ' it to the toolbar.
        AddHandler ToolStrip.MouseDown, AddressOf ToolStrip_MouseDown
    End Sub

    ''' <summary>
    ''' Saves only when the user closes the window; other close reasons skip the save. The string is
    ''' laid out in the same field order that Desktop_Load parses.
    ''' </summary>
    Private Sub Desktop_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            'Save Options
            Dim SaveData As String = WebBrowser1.Url.ToString & "|"
            If WebBrowser1.ScrollBarsEnabled = True Then
                SaveData &= "y|"
            Else
                SaveData &= "n|"
            End If
            If AutoRef.Checked = False Then
                ' Refresh off is stored as the pair 0 and n, which Desktop_Load recognises and
                ' leaves AutoRef unchecked.
                SaveData &= "0|"
                SaveData &= "n|"
            Else
                SaveData &= Time_AutoRef.Text & "|"
                SaveData &= Type_AutoRef.Text & "|"
            End If
            Dim FormSize As Size
            ' When NormalMode is not visible, the window is taken to be in its collapsed state, 25
            ' pixels shorter (see ToolStrip_MouseLeave). The 25 is added back because Desktop_Load
            ' subtracts 25 from the saved height.
            If NormalMode.Visible = True Then
                FormSize.Height = Me.Size.Height
            Else
                FormSize.Height = Me.Size.Height + 25
            End If
            SaveData &= Me.Location.X.ToString & "|"
            SaveData &= Me.Location.Y.ToString & "|"
            SaveData &= Me.Size.Width.ToString & "|"
            SaveData &= FormSize.Height.ToString
            ' Appends everything from the first "#" of the original command line, so the tail
            ' after the height field survives the save unchanged.
            SaveData &= Mid(Command(), InStr(Command(), "#"))
            Try
                ' Shell throws when the program cannot be started, which the Catch reports. With
                ' Wait False it returns at once, and the End that follows stops this process
                ' either way.
                Shell("SWBStartUp.exe sav " & SaveData, AppWinStyle.MinimizedNoFocus, False)
            Catch
                MsgBox("SWBStartUp.exe not found." & vbCr & "Please Reinstall the program.", MsgBoxStyle.Critical, "Error")
            End Try
            End
        End If
    End Sub

    ''' <summary>
    ''' Pasted text or shifted digit keys get past the KeyDown filter. This check catches them.
    ''' Reverting to AcceptedTime raises this event again, and it passes because that text was accepted.
    ''' </summary>
    Private Sub Time_AutoRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Time_AutoRef.TextChanged
        ' IsNumeric also accepts text such as " 15" or "0.5". The 1 to 99 range is enforced later,
        ' in AutoRef_Click.
        If IsNumeric(Time_AutoRef.Text) Then
            AcceptedTime = Time_AutoRef.Text
        ElseIf Time_AutoRef.Text = "" Then
            AcceptedTime = Time_AutoRef.Text
        Else
            Time_AutoRef.Text = AcceptedTime
        End If
    End Sub

    Private Sub Type_AutoRef_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Type_AutoRef.TextChanged
        ' The comparison is exact, so only a single uppercase S, M or H, or empty text, is kept.
        ' For example, "S" followed by an M gives "SM", which reverts to "S".
        If Type_AutoRef.Text = "S" Or Type_AutoRef.Text = "M" Or Type_AutoRef.Text = "H" Or Type_AutoRef.Text = "" Then
            AcceptedType = Type_AutoRef.Text
        Else
            Type_AutoRef.Text = AcceptedType
        End If
    End Sub

    Private Sub ScrollBars_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ScrollBars.CheckedChanged
        ' FormClosing and CloseDesktop_Click read WebBrowser1.ScrollBarsEnabled, not this check
        ' box, when they write the y or n field.
        If ScrollBars.Checked = False Then
            WebBrowser1.ScrollBarsEnabled = False
        Else
            WebBrowser1.ScrollBarsEnabled = True
        End If
    End Sub

    ''' <summary>
    ''' Moves the window so the page keeps its place on screen while the frame appears or
    ''' disappears. With a border size of 1 and a caption height of 18, removing the border shifts
    ''' it by (+2, +20), and restoring the border shifts it by (-2, -20).
    ''' </summary>
    Private Sub Borders_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Borders.CheckedChanged
        If Borders.Checked = False Then
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None
            Dim newLocation As Point
            newLocation.X = Me.Location.X + SystemInformation.BorderSize.Width + SystemInformation.BorderSize.Width
            newLocation.Y = Me.Location.Y + SystemInformation.BorderSize.Height + SystemInformation.ToolWindowCaptionHeight + SystemInformation.BorderSize.Height
            Me.Location = newLocation
            Me.ShowInTaskbar = False
        Else
            Me.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow
            Dim newLocation As Point
            newLocation.X = Me.Location.X - SystemInformation.BorderSize.Width - SystemInformation.BorderSize.Width
            newLocation.Y = Me.Location.Y - SystemInformation.BorderSize.Height - SystemInformation.ToolWindowCaptionHeight - SystemInformation.BorderSize.Height
            Me.Location = newLocation
            Me.ShowInTaskbar = True
        End If
    End Sub

    Private Sub TopBar_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles TopBar.MouseEnter
        ' Acts only while the toolbar is hidden, so repeated MouseEnter events cannot stack the
        ' 25-pixel growth.
        If ToolStrip.Visible = False And AutoHide.Checked = True Then
            ToolStrip.Visible = True

            Dim newLocation As Point
            newLocation.X = Me.Location.X
            ' The top edge moves up 25 while the height grows by 25, so the bottom edge and the
            ' page stay where they were.
            newLocation.Y = Me.Location.Y - 25
            Me.Location = newLocation

            Dim newSize As Size
            newSize.Width = Me.Size.Width
            newSize.Height = Me.Size.Height + 25

            Me.Size = newSize
        End If
    End Sub

    Private Sub ToolStrip_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStrip.MouseLeave
        ' Exact reverse of TopBar_MouseEnter. The top edge moves down 25 and the height shrinks by
        ' 25.
        If ToolStrip.Visible = True And AutoHide.Checked = True Then
            ToolStrip.Visible = False

            Dim newLocation As Point
            newLocation.X = Me.Location.X
            newLocation.Y = Me.Location.Y + 25
            Me.Location = newLocation

            Dim newSize As Size
            newSize.Width = Me.Size.Width
            newSize.Height = Me.Size.Height - 25

            Me.Size = newSize
        End If
    End Sub

    ''' <summary>
    ''' Also runs at startup, because Desktop_Load sets AutoRef.Checked from the saved fields
    ''' without going through AutoRef_Click.
    ''' </summary>
    Private Sub AutoRef_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRef.CheckStateChanged
        If AutoRef.CheckState = CheckState.Checked Then
            ' The inputs are locked while refreshing, because Timer_Tick rereads them on every
            ' tick.
            Time_AutoRef.Enabled = False
            Type_AutoRef.Enabled = False

            If Type_AutoRef.Text = "S" Then
                ' The interval is in milliseconds: for example, "15" with M gives 15 × 60000 =
                ' 900000. With an empty unit, the interval is left as it was.
                Timer.Interval = Val(Time_AutoRef.Text) * 1000
            ElseIf Type_AutoRef.Text = "M" Then
                Timer.Interval = Val(Time_AutoRef.Text) * 60000
            ElseIf Type_AutoRef.Text = "H" Then
                Timer.Interval = Val(Time_AutoRef.Text) * 3600000
            ElseIf Not Type_AutoRef.Text = "" Then
                MsgBox("An unknown Error has Occured. SuperWarrior Browser has to Shutdown Now.")
                End
            End If

            BackgroundWorker.RunWorkerAsync(Timer)
            Timer.Start()
        Else
            Time_AutoRef.Enabled = True
            Type_AutoRef.Enabled = True

            Timer.Stop()
        End If
    End Sub

    ''' <summary>
    ''' Unchecking needs no checks. Checking happens only after both fields pass, so
    ''' AutoRef_CheckStateChanged never starts from these values unchecked.
    ''' </summary>
    Private Sub AutoRef_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoRef.Click
        If AutoRef.Checked = True Then
            AutoRef.Checked = False
        Else
            Try
                ' The text is converted to a number for the comparison, so "5" and "0.5" pass
                ' while "100" fails. Empty or non-numeric text throws, and the Catch below shows
                ' the same message.
                If Time_AutoRef.Text > 0 And Time_AutoRef.Text < 100 Then
                Else
                    MsgBox("Please enter a 2 Digit Numeric Value.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
                    Exit Sub
                End If

                If Type_AutoRef.Text = "S" Or Type_AutoRef.Text = "M" Or Type_AutoRef.Text = "H" Then
                Else
                    MsgBox("Please enter: " & vbCr & "          1. S for Second(s)" & vbCr & "          2. M for Minute(s)" & vbCr & "          3. H for Hour(s)", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
                    Exit Sub
                End If
                AutoRef.Checked = True
            Catch ex As Exception
                MsgBox("Please enter a 2 Digit Numeric Value.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
            End Try
        End If
    End Sub

    Private Sub Time_AutoRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Time_AutoRef.KeyDown
        Try
            ' A digit pressed while the box already holds one character also moves focus to
            ' Type_AutoRef. Shifted digits keep the same KeyCode and get through, which the
            ' TextChanged check handles.
            If e.KeyCode = Keys.D0 Or e.KeyCode = Keys.D1 Or e.KeyCode = Keys.D2 Or e.KeyCode = Keys.D3 Or e.KeyCode = Keys.D4 Or e.KeyCode = Keys.D5 Or e.KeyCode = Keys.D6 Or e.KeyCode = Keys.D7 Or e.KeyCode = Keys.D8 Or e.KeyCode = Keys.D9 Or e.KeyCode = Keys.NumPad0 Or e.KeyCode = Keys.NumPad1 Or e.KeyCode = Keys.NumPad2 Or e.KeyCode = Keys.NumPad3 Or e.KeyCode = Keys.NumPad4 Or e.KeyCode = Keys.NumPad5 Or e.KeyCode = Keys.NumPad6 Or e.KeyCode = Keys.NumPad7 Or e.KeyCode = Keys.NumPad8 Or e.KeyCode = Keys.NumPad9 Then
                If Len(Time_AutoRef.Text) = 1 Then
                    Type_AutoRef.Focus()
                End If
            ElseIf e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Or e.KeyCode = Keys.Left Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Then
            ElseIf e.KeyCode = Keys.Right Then
                Type_AutoRef.Focus()
            Else
                e.SuppressKeyPress = True
            End If
        Catch
        End Try
    End Sub

    Private Sub Type_AutoRef_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Type_AutoRef.KeyDown
        Try
            ' Letters H, M and S pass, and case is checked later by Type_AutoRef_TextChanged. Left
            ' jumps back to the number box, mirroring Right in Time_AutoRef_KeyDown.
            If e.KeyCode = Keys.H Or e.KeyCode = Keys.M Or e.KeyCode = Keys.S Then
            ElseIf e.KeyCode = Keys.Right Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Down Or e.KeyCode = Keys.Back Or e.KeyCode = Keys.Delete Then
            ElseIf e.KeyCode = Keys.Left Then
                Time_AutoRef.Focus()
            Else
                e.SuppressKeyPress = True
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub NormalMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NormalMode.Click
        ' Opens the current page in SWBrowser.exe without waiting. This window stays open.
        Shell("SWBrowser.exe " & WebBrowser1.Url.ToString, AppWinStyle.NormalNoFocus, False)
    End Sub

    ''' <summary>
    ''' Set by ToolStrip_MouseDown and cleared by ToolStrip_MouseUp. MouseMove drags the window only
    ''' while it is True.
    ''' </summary>
    Private isMouseDown As Boolean = False
    ''' <summary>
    ''' Holds the negated press point, less CaptionHeight, as recorded by ToolStrip_MouseDown.
    ''' </summary>
    Private mouseOffset As Point

    Private Sub ToolStrip_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip.MouseMove

        ' Dragging applies only to the borderless window. With a frame, the caption moves it
        ' instead.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            If isMouseDown Then
                Dim mousePos As Point = Control.MousePosition
                ' For example, pressing at (10, 5) with CaptionHeight 23 stores (-10, -28). A
                ' pointer at (500, 300) then gives (500 - 10, 300 - 28 + 23) = (490, 295).
                mousePos.Offset(mouseOffset.X, mouseOffset.Y + SystemInformation.CaptionHeight)

                Me.Location = mousePos
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag of the borderless window. MouseMove adds the caption height back, so the
    ''' point pressed on the toolbar stays under the pointer.
    ''' </summary>
    Private Sub ToolStrip_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                mouseOffset = New Point(-e.X, -e.Y - SystemInformation.CaptionHeight)
                isMouseDown = True
            End If
        End If
    End Sub

    Private Sub ToolStrip_MouseUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ToolStrip.MouseUp

        ' Ends the drag for the left button only, matching the button that ToolStrip_MouseDown
        ' accepts.
        If Me.FormBorderStyle = Windows.Forms.FormBorderStyle.None Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                isMouseDown = False
            End If
        End If
    End Sub

    Private Sub Desktop_Load(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Mono raises Load again each time the window is recreated, as the Borders toggle does
        ' when it changes ShowInTaskbar; the work below is done once.
        Static Loaded As Boolean
        If Loaded Then Exit Sub
        Loaded = True
        ' The window stays hidden until the geometry read below and the toolbar collapse at the
        ' end are both applied.
        Me.Visible = False

        ' Setting False then True leaves AutoHide checked whatever its designer value, with a
        ' change raised on the way.
        AutoHide.Checked = False : AutoHide.Checked = True
        ' Borders starts checked and the window borderless and out of the taskbar, so only the
        ' change to False runs Borders_CheckedChanged, and the window is not recreated before it
        ' is first shown. Its offset is replaced by the location read below.
        Borders.Checked = True : Borders.Checked = False

        ' Without arguments there is no URL or geometry to read, so the process ends.
        If Command() = "" Or Command() = " " Then
            MsgBox("SWBDesktop is not to be executed manually.", MsgBoxStyle.Critical, "SuperWarrior Browser - Error")
            End
        Else
            Try
                ' The URL is the text before the first "|". A missing "|" makes the Mid length
                ' negative, and a malformed URL makes Uri throw, so both end in the err 01 report.
                Dim CommandURI As New Uri(Mid(Command(), 1, InStr(Command(), "|") - 1))
                WebBrowser1.Url = CommandURI
            Catch
                Try
                    Shell("SWBStartUp.exe err 01 " & Command(), AppWinStyle.MinimizedNoFocus, False)
                Catch
                    MsgBox("SWBStartUp.exe not found. Err 01" & vbCr & "Please Reinstall the program.", MsgBoxStyle.Critical, "Error")
                End Try
                End
            End Try
            Try
                ' The single character after the first "|". Anything other than y turns scroll
                ' bars off.
                Dim Scroll As String = Mid(Command(), (InStr(Command(), "|") + 1), 1)
                If Scroll = "y" Then
                    ScrollBars.Checked = True
                ElseIf Scroll = "n" Then
                    ScrollBars.Checked = False
                Else
                    ScrollBars.Checked = False
                End If
            Catch
                ScrollBars.Checked = False
            End Try
            Try
                ' The count lies between the second and third "|", and the unit is the character
                ' after the third. For "u|y|15|M|100|200|300|400#t" this gives 15 and M. Text that
                ' cannot convert to Integer throws, and the Catch clears the refresh settings.
                Dim Refreshtimeoutint As Integer = Mid(Command(), InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - InStr(InStr(Command(), "|") + 1, Command(), "|") - 1)
                Dim RefreshtimeoutType As String = Mid(Command(), (InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1), 1)
                If Refreshtimeoutint = 0 And RefreshtimeoutType = "n" Then
                Else
                    ' Str puts a leading space before the number (" 15"), which IsNumeric and Val
                    ' both accept.
                    Time_AutoRef.Text = Str(Refreshtimeoutint)
                    Type_AutoRef.Text = RefreshtimeoutType
                    ' Checking AutoRef runs AutoRef_CheckStateChanged, which computes the interval
                    ' and starts Timer.
                    AutoRef.Checked = True
                End If
            Catch
                Time_AutoRef.Text = ""
                Type_AutoRef.Text = ""
                AutoRef.Checked = False
            End Try

            Dim newLocation As Point
            Try
                ' X lies between the fourth and fifth "|", and Y between the fifth and sixth. Val
                ' gives 0 for non-numeric text instead of throwing, so the Catch is reached only
                ' when the position arithmetic makes Mid throw.
                newLocation.X = Val(Mid(Command(), InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - 1))
                newLocation.Y = Val(Mid(Command(), InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, InStr(InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - 1))
                Me.Location = newLocation
            Catch
                Try
                    Shell("SWBStartUp.exe err 02 " & Command(), AppWinStyle.MinimizedNoFocus, False)
                Catch
                    MsgBox("SWBStartUp.exe not found. Err 02" & vbCr & "Please Reinstall the program.", MsgBoxStyle.Critical, "Error")
                End Try
                End
            End Try

            Dim newSize As Size
            Try
                newSize.Width = Val(Mid(Command(), InStr(InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, InStr(InStr(InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") - 1))
                ' Height starts after the seventh "|". Val reads only the leading number, so the
                ' "#" tail does not enter the height.
                newSize.Height = Val(Mid(Command(), InStr(InStr(InStr(InStr(InStr(InStr(InStr(Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, Command(), "|") + 1, InStr(Command(), "#") - 1))
                Me.Size = newSize
            Catch
                Try
                    Shell("SWBStartUp.exe err 02 " & Command(), AppWinStyle.MinimizedNoFocus, False)
                Catch
                    MsgBox("SWBStartUp.exe not found. Err 03" & vbCr & "Please Reinstall the program.", MsgBoxStyle.Critical, "Error")
                End Try
                End
            End Try

            ' The window starts collapsed, as in ToolStrip_MouseLeave: the saved geometry
            ' describes the window with the toolbar shown, and 25 pixels are taken off here.
            ToolStrip.Visible = False

            Dim newLocation2 As Point
            newLocation2.X = Me.Location.X
            newLocation2.Y = Me.Location.Y + 25
            Me.Location = newLocation2

            Dim newSize2 As Size
            newSize2.Width = Me.Size.Width
            newSize2.Height = Me.Size.Height - 25
            Me.Size = newSize2
            Me.Visible = True
        End If
    End Sub

    Private Sub Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer.Tick
        ' IfExpired lets the browser reuse cached content that has not expired, unlike the plain
        ' Refresh behind ToolStripButton1.
        WebBrowser1.Refresh(WebBrowserRefreshOption.IfExpired)

        ' The interval is recomputed from the fields on every tick. They are disabled while
        ' AutoRef is checked, so it normally stays the same.
        If Type_AutoRef.Text = "S" Then
            Timer.Interval = Val(Time_AutoRef.Text) * 1000
        ElseIf Type_AutoRef.Text = "M" Then
            Timer.Interval = Val(Time_AutoRef.Text) * 60000
        ElseIf Type_AutoRef.Text = "H" Then
            Timer.Interval = Val(Time_AutoRef.Text) * 3600000
        ElseIf Not Type_AutoRef.Text = "" Then
            MsgBox("An unknown Error has Occured. SuperWarrior Browser has to Shutdown Now.")
            End
        End If
    End Sub

    ''' <summary>
    ''' Builds the same string as Desktop_FormClosing, but Str adds a leading space to each
    ''' non-negative number (" 100"). The height is written as it is, without the 25-pixel
    ''' adjustment.
    ''' </summary>
    Private Sub CloseDesktop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CloseDesktop.Click
        'Save Options
        Dim SaveData As String = WebBrowser1.Url.ToString & "|"
        If WebBrowser1.ScrollBarsEnabled = True Then
            SaveData &= "y|"
        Else
            SaveData &= "n|"
        End If
        If AutoRef.Checked = False Then
            SaveData &= "0|"
            SaveData &= "n|"
        Else
            SaveData &= Time_AutoRef.Text & "|"
            SaveData &= Type_AutoRef.Text & "|"
        End If
        SaveData &= Str(Me.Location.X) & "|"
        SaveData &= Str(Me.Location.Y) & "|"
        SaveData &= Str(Me.Size.Width) & "|"
        SaveData &= Str(Me.Size.Height)
        SaveData &= Mid(Command(), InStr(Command(), "#"))
        Try
            Shell("SWBStartUp.exe sav " & SaveData, AppWinStyle.MinimizedNoFocus, False)
        Catch
            MsgBox("SWBStartUp.exe not found." & vbCr & "Please Reinstall the program.")
        End Try
        End
    End Sub

    Private Sub RemoveItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles RemoveItem.Click
        ' DefaultDesktopOnly shows the question on the active desktop. Only Yes goes on to the
        ' removal.
        If MessageBox.Show("Are you sure you want to remove this item from your desktop?", "SuperWarrior Browser", _
   MessageBoxButtons.YesNo, MessageBoxIcon.Warning, _
   MessageBoxDefaultButton.Button3, _
   MessageBoxOptions.DefaultDesktopOnly) = DialogResult.Yes Then
            Try
                ' The whole original command line is passed with "del", and the process then ends
                ' without running the save.
                Shell("SWBStartUp.exe del " & Command(), AppWinStyle.MinimizedNoFocus, False)
            Catch
                MsgBox("SWBStartUp.exe not found." & vbCr & "Please Reinstall the program.")
            End Try
            End
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' A plain Refresh uses the Normal option, unlike the IfExpired refresh done on each Timer
        ' tick.
        WebBrowser1.Refresh()
    End Sub
End Class
