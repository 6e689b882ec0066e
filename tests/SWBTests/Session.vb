Imports System.Text.RegularExpressions

' All tests share one display and one pointer, so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' One user's session for a test: a home folder of its own (which holds the item list and is the
''' current folder), the programs started in it and all that they print. Windows are found and
''' driven with xdotool on the display of the test run. Dispose ends every program it started.
''' </summary>
Public Class Session
    Implements IDisposable

    Public Shared ReadOnly Bin As String = Path.GetDirectoryName(GetType(Session).Assembly.Location)
    Public ReadOnly Home As String = Path.Combine(Path.GetTempPath(), "swb-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Started As New List(Of Process)
    ''' <summary>
    ''' More environment variables for the programs that Start starts.
    ''' </summary>
    Public ReadOnly Variables As New Dictionary(Of String, String)
    Private ReadOnly Printed As New Text.StringBuilder

    ''' <summary>
    ''' Left and top of each toolbar button in a desktop window, as Mono lays the toolbar out here.
    ''' </summary>
    Public Shared ReadOnly Button As New Dictionary(Of String, Point) From {
        {"Open in New Window", New Point(85, 12)}, {"Refresh", New Point(211, 12)}, {"Scroll Bars", New Point(297, 12)},
        {"Borders", New Point(377, 12)}, {"Auto Hide", New Point(460, 12)}, {"Auto Refresh", New Point(564, 12)},
        {"Close", New Point(650, 12)}, {"Remove Item", New Point(733, 12)}}

    Public Sub New()
        Directory.CreateDirectory(Home)
        Xdo("mousemove 1270 1010")
    End Sub

    ''' <summary>
    ''' Starts a program of Folder (bin/ unless given) as a user does, with mono (a script with
    ''' bash), in a process group of its own, so that the programs it starts in turn end with it.
    ''' </summary>
    Public Function Start(ByVal Program As String, ByVal Arguments As String, Optional ByVal Folder As String = Nothing) As Process
        Dim Info As New ProcessStartInfo("setsid", If(Program.EndsWith(".sh"), "bash ", "mono ") & """" & Path.Combine(If(Folder, Bin), Program) & """ " & Arguments)
        Info.UseShellExecute = False
        Info.WorkingDirectory = Home
        Info.RedirectStandardOutput = True
        Info.RedirectStandardError = True
        Info.EnvironmentVariables("HOME") = Home
        Info.EnvironmentVariables.Remove("XDG_CONFIG_HOME")
        Info.EnvironmentVariables("MONO_IOMAP") = "all"
        Info.EnvironmentVariables("MONO_BROWSER_ENGINE") = "webkit"
        For Each Variable As KeyValuePair(Of String, String) In Variables
            Info.EnvironmentVariables(Variable.Key) = Variable.Value
        Next
        Dim Program1 As Process = Process.Start(Info)
        AddHandler Program1.OutputDataReceived, AddressOf Print
        AddHandler Program1.ErrorDataReceived, AddressOf Print
        Program1.BeginOutputReadLine()
        Program1.BeginErrorReadLine()
        Started.Add(Program1)
        Return Program1
    End Function

    Private Sub Print(ByVal sender As Object, ByVal e As DataReceivedEventArgs)
        SyncLock Printed
            If e.Data IsNot Nothing Then Printed.AppendLine(e.Data)
        End SyncLock
    End Sub

    ''' <summary>
    ''' All that the programs of this session printed so far, on standard output and error.
    ''' </summary>
    Public Function Output() As String
        SyncLock Printed
            Return Printed.ToString()
        End SyncLock
    End Function

    Public ReadOnly Property ListFile As String
        Get
            Return Path.Combine(Home, ".config/SWBStartup/SWBStartup/1.0.0.0/Data/DeskItems.swrs")
        End Get
    End Property

    ''' <summary>
    ''' Writes the item list as SWBStartup does, one item a line ending in a carriage return.
    ''' </summary>
    Public Sub WriteItems(ByVal ParamArray Items As String())
        Directory.CreateDirectory(Path.GetDirectoryName(ListFile))
        File.WriteAllText(ListFile, String.Concat(Items.Select(Function(i) i & vbCr)))
    End Sub

    Public Function Items() As String()
        Return File.ReadAllLines(ListFile)
    End Function

    ''' <summary>
    ''' Starts SWBStartup with a command line and waits for it to end.
    ''' </summary>
    Public Sub Startup(ByVal Arguments As String)
        Assert.True(Start("SWBStartup.exe", Arguments).WaitForExit(20000), "SWBStartup did not end")
    End Sub

    ''' <summary>
    ''' Starts SWBDesktop for an item as SWBStartup does and waits for its window.
    ''' </summary>
    Public Function Desktop(ByVal Item As String, Optional ByVal Index As Integer = 0) As String
        Start("SWBDesktop.exe", """" & Item & "#"" " & Index)
        Return WaitWindow("^SuperWarrior Browser$")
    End Function

    ''' <summary>
    ''' Points at the top edge of a borderless desktop window, as a user does, and waits for its
    ''' toolbar.
    ''' </summary>
    Public Shared Sub ShowToolbar(ByVal Window As String)
        Dim Before As Rectangle = Geometry(Window)
        If Windows("^ToolStrip$").Length > 0 Then
            Xdo("mousemove " & Before.X + 300 & " " & Before.Y + 12)
            Return
        End If
        Dim Shown As New Rectangle(Before.X, Before.Y - 25, Before.Width, Before.Height + 25)
        For Try1 As Integer = 1 To 5
            Xdo("mousemove " & Before.X + 300 & " " & Before.Y + 40)
            Threading.Thread.Sleep(300)
            Xdo("mousemove " & Before.X + 300 & " " & Before.Y)
            ' On into the toolbar as soon as it comes, or the window moving up under the pointer
            ' hides it again.
            If WaitUntil(Function() Geometry(Window) = Shown, 2, 20) Then
                Xdo("mousemove " & Before.X + 300 & " " & Shown.Y + 12)
                Threading.Thread.Sleep(500)
                If Geometry(Window) = Shown Then Return
            End If
        Next
        Assert.True(False, "the toolbar did not show")
    End Sub

    Public Shared Sub ClickToolbar(ByVal Window As String, ByVal Name As String)
        Click(Window, Button(Name).X + 8, Button(Name).Y)
    End Sub

    Public Shared Sub Click(ByVal Window As String, ByVal X As Integer, ByVal Y As Integer)
        Xdo("mousemove --window " & Window & " " & X & " " & Y)
        Threading.Thread.Sleep(200)
        Xdo("click 1")
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>
    ''' Clicks the control of a window whose text is Name (Mono names each control's X window by
    ''' its text).
    ''' </summary>
    Public Shared Sub Press(ByVal Name As String)
        Click(WaitWindow(Name), 5, 5)
    End Sub

    ''' <summary>
    ''' Clicks into the text box at the given place of a window and types Text.
    ''' </summary>
    Public Shared Sub TypeInto(ByVal Window As String, ByVal X As Integer, ByVal Y As Integer, ByVal Text As String)
        Click(Window, X, Y)
        Xdo("type --delay 50 """ & Text & """")
    End Sub

    ''' <summary>
    ''' Closes a window by hand, as a user does with the close button that a window manager gives it.
    ''' The test display has none, so one runs for the while.
    ''' </summary>
    Public Shared Sub CloseByHand(ByVal Window As String)
        Using Manager As Process = Process.Start("sh", "-c ""exec openbox >/dev/null 2>&1""")
            Threading.Thread.Sleep(1500)
            Run("wmctrl", "-i -c " & Window)
            Threading.Thread.Sleep(1500)
            Manager.Kill()
        End Using
    End Sub

    ''' <summary>
    ''' Answers the message box of that caption with its default button and waits until it is gone.
    ''' </summary>
    Public Shared Sub Answer(ByVal Caption As String)
        Dim Box As String = WaitWindow("^" & Regex.Escape(Caption) & "$")
        Xdo("windowfocus --sync " & Box & " key Return")
        Assert.True(WaitUntil(Function() Not Windows("^" & Regex.Escape(Caption) & "$").Contains(Box), 10), "the message box stayed")
    End Sub

    Public Shared Function Windows(ByVal Name As String) As String()
        Return Xdo("search --onlyvisible --name """ & Name & """").Split(New Char() {ChrW(10)}, StringSplitOptions.RemoveEmptyEntries)
    End Function

    ''' <summary>
    ''' The newest visible window whose name fits the pattern, waiting for one to appear.
    ''' </summary>
    Public Shared Function WaitWindow(ByVal Name As String, Optional ByVal Seconds As Integer = 20) As String
        Assert.True(WaitUntil(Function() Windows(Name).Length > 0, Seconds), "no window " & Name & "; there are: " & String.Join(", ", Windows(".").Select(Function(w) Xdo("getwindowname " & w).Trim())))
        Threading.Thread.Sleep(500)
        Return Windows(Name).Last()
    End Function

    Public Shared Function Geometry(ByVal Window As String) As Rectangle
        Dim Values As Dictionary(Of String, Integer) = Xdo("getwindowgeometry --shell " & Window).Split(ChrW(10)).Where(Function(l) l.Contains("=")).ToDictionary(Function(l) l.Split("="c)(0), Function(l) CInt(l.Split("="c)(1)))
        Return New Rectangle(Values("X"), Values("Y"), Values("WIDTH"), Values("HEIGHT"))
    End Function

    Public Shared Function WaitUntil(ByVal Condition As Func(Of Boolean), Optional ByVal Seconds As Integer = 20, Optional ByVal Every As Integer = 200) As Boolean
        Dim Until As Date = Date.Now.AddSeconds(Seconds)
        Do Until Date.Now > Until
            If Condition() Then Return True
            Threading.Thread.Sleep(Every)
        Loop
        Return Condition()
    End Function

    Public Shared Function Xdo(ByVal Arguments As String) As String
        Return Run("xdotool", Arguments)
    End Function

    Public Shared Function Run(ByVal Program As String, ByVal Arguments As String) As String
        Dim Info As New ProcessStartInfo(Program, Arguments)
        Info.UseShellExecute = False
        Info.RedirectStandardOutput = True
        Info.RedirectStandardError = True
        Using Tool As Process = Process.Start(Info)
            Dim Text As String = Tool.StandardOutput.ReadToEnd()
            Tool.WaitForExit()
            Return Text
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each Program1 As Process In Started
            Run("kill", "-9 -- -" & Program1.Id)
        Next
        WaitUntil(Function() Windows("SuperWarrior|Auto Update").Length = 0, 5)
        Directory.Delete(Home, True)
    End Sub
End Class
