''' <summary>
''' SWBStartup's commands, run as SWBDesktop and the user run them.
''' </summary>
Public Class StartupTests

    ''' <summary>
    ''' Item1 has scroll bars off and auto refresh 5 with unit M; Item0 and Item2 have different
    ''' tops, so gdi's windows can be told apart by top.
    ''' </summary>
    Private Const Item0 As String = "http://zero.example/|y|0|n|100|100|400|300"
    Private Const Item1 As String = "http://one.example/|n|5|M|500|100|300|200"
    Private Const Item2 As String = "http://two.example/|y|0|n|100|500|300|200"

    <Fact>
    Public Sub NoCommandShowsItsMessageAndEnds()
        Using User As New Session
            ' With no command SWBStartup shows a box captioned SuperWarrior Browser and keeps
            ' running until it is answered.
            Dim Startup As Process = User.Start("SWBStartup.exe", "")
            Session.WaitWindow("^SuperWarrior Browser$")
            Assert.False(Startup.HasExited)
            Session.Answer("SuperWarrior Browser")
            Assert.True(Startup.WaitForExit(10000))
            ' ReadAllLines throws on a missing file, so this also requires that an empty list file
            ' is left behind.
            Assert.Empty(User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub AddStoresTheItemAndOpensItsDesktop()
        Using User As New Session
            User.WriteItems(Item1)
            ' add appends the item after Item1 with a leading space, then opens its desktop.
            User.Startup("add " & Item0)
            Assert.Equal({Item1, " " & Item0}, User.Items())
            ' Toolbar hidden: top 100+25=125, height 300−25=275.
            Assert.Equal(New Rectangle(100, 125, 400, 275), Session.Geometry(Session.WaitWindow("^SuperWarrior Browser$")))
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("navigate http://zero.example/")))
        End Using
    End Sub

    <Fact>
    Public Sub DelRemovesTheItemOfTheIndex()
        Using User As New Session
            User.WriteItems(Item0, Item1, Item2)
            ' del takes the item, a "#" and the index, and removes the line at index 1.
            User.Startup("del " & Item1 & "# 1")
            Assert.Equal({Item0, Item2}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub SavPutsTheNewStateInTheItemsPlace()
        Using User As New Session
            User.WriteItems(Item0, Item1, Item2)
            ' sav writes its state, numbers already spaced, over index 0 with a leading space
            ' added; Item1 and Item2 are kept.
            User.Startup("sav http://zero.example/|n|0|n| 120| 130| 400| 300# 0")
            Assert.Equal({" http://zero.example/|n|0|n| 120| 130| 400| 300", Item1, Item2}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub GdiOpensEveryItemAtItsPlace()
        Using User As New Session
            User.WriteItems(Item0, Item2)
            User.Startup("gdi")
            Assert.True(Session.WaitUntil(Function() Session.Windows("^SuperWarrior Browser$").Length = 2))
            Threading.Thread.Sleep(1000)
            ' Ordered by top: Item0 from 100 and 300 gives 125 and 275, Item2 from 500 and 200
            ' gives 525 and 175.
            Dim Places As Rectangle() = Session.Windows("^SuperWarrior Browser$").Select(AddressOf Session.Geometry).OrderBy(Function(r) r.Y).ToArray()
            Assert.Equal({New Rectangle(100, 125, 400, 275), New Rectangle(100, 525, 300, 175)}, Places)
        End Using
    End Sub

    <Fact>
    Public Sub GdiWithoutSWBDesktopShowsItsMessage()
        Using User As New Session
            Dim Folder As String = Path.Combine(User.Home, "app")
            Directory.CreateDirectory(Folder)
            File.Copy(Path.Combine(Session.Bin, "SWBStartup.exe"), Path.Combine(Folder, "SWBStartup.exe"))
            User.WriteItems(Item0)
            Dim Startup As Process = User.Start("SWBStartup.exe", "gdi", Folder)
            Session.Answer("SuperWarrior Browser - Error")
            Assert.True(Startup.WaitForExit(10000))
            Assert.Empty(Session.Windows("^SuperWarrior Browser$"))
        End Using
    End Sub

    ''' <summary>
    ''' Stores a good item and a bad one and opens them with gdi, as a user meets the dialogs: the
    ''' bad item's desktop ends and sends its err command.
    ''' </summary>
    Private Shared Sub OpenWithBadItem(ByVal User As Session, ByVal Bad As String)
        ' The bad item is index 1, so a later save or delete must leave Item0 at index 0.
        User.WriteItems(Item0, Bad)
        User.Startup("gdi")
    End Sub

    <Fact>
    Public Sub ReplaceOpensTheDesktopOnTheNewUrlAndItsCloseStoresIt()
        Using User As New Session
            OpenWithBadItem(User, "notaurl|n|0|n|300|400|800|200")
            ' SWBStartup's own message box comes before the dialog and must be answered first.
            Session.Answer("SWBStartup")
            Dim Dialog As String = Session.WaitWindow("^SuperWarrior Browser$")
            Session.WaitWindow("^notaurl$")
            ' Replace with the item still unchanged is refused with an error box.
            Session.Press("^&Replace$")
            Session.Answer("SuperWarrior Browser - Error")
            Session.TypeInto(Dialog, 60, 112, "http://new.example/")
            Session.Press("^&Replace$")
            ' vbLf makes the URL end the line, so a longer URL would not match.
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("navigate http://new.example/" & vbLf)), User.Output())
            Dim Desktop As String = Session.WaitWindow("^SuperWarrior Browser$")
            ' 300|400|800|200 with the toolbar hidden: 400+25=425 and 200−25=175.
            Assert.Equal(New Rectangle(300, 425, 800, 175), Session.Geometry(Desktop))
            Session.ShowToolbar(Desktop)
            Session.ClickToolbar(Desktop, "Close")
            Assert.True(Session.WaitUntil(Function() User.Items().Length = 2 AndAlso User.Items()(1).StartsWith(" http://new.example/|")), String.Join("/", User.Items()) & User.Output() & Session.Run("pgrep", "-af SWB"))
            ' The replaced desktop keeps index 1, so its Close stores the new URL there with the
            ' toolbar close's spacing.
            Assert.Equal({Item0, " http://new.example/|n|0|n| 300| 400| 800| 200"}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub ReplaceAddsHttpWhereTheUrlNeedsIt()
        Using User As New Session
            OpenWithBadItem(User, "notaurl|y|0|n|300|400|500|200")
            Session.Answer("SWBStartup")
            Session.TypeInto(Session.WaitWindow("^SuperWarrior Browser$"), 60, 112, "new.example")
            Session.Press("^&Replace$")
            Session.Answer("SWBStartup")
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("navigate http://new.example/" & vbLf)), User.Output())
            Assert.Equal(New Rectangle(300, 425, 500, 175), Session.Geometry(Session.WaitWindow("^SuperWarrior Browser$")))
        End Using
    End Sub

    <Fact>
    Public Sub DeleteItemRemovesItFromTheListAndClosingIsRefused()
        Using User As New Session
            OpenWithBadItem(User, "notaurl|y|0|n|300|400|500|200")
            Session.Answer("SWBStartup")
            Dim Dialog As String = Session.WaitWindow("^SuperWarrior Browser$")
            ' Closing the dialog by hand is refused with a box, answered on the next line.
            Session.CloseByHand(Dialog)
            Session.Answer("SWBStartup")
            Session.Press("^&Delete Item$")
            Assert.True(Session.WaitUntil(Function() User.Items().Length = 1))
            Assert.Equal({Item0}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub LocSizReqChecksTheNumbersAndOpensTheDesktopThere()
        Using User As New Session
            ' Only five fields, so the location and size dialog opens; its label, the item up to
            ' "#", names a window.
            OpenWithBadItem(User, "http://seven.example/|y|0|n|10")
            Session.WaitWindow("^http://seven.example/\|y\|0\|n\|10$")
            Dim Dialog As String = Session.WaitWindow("^SuperWarrior Browser$")
            Session.CloseByHand(Dialog)
            Session.Answer("SWBStartup")
            ' "ten" is not numeric, so Replace shows the error caption of the check that all four
            ' boxes are numbers.
            Session.TypeInto(Dialog, 85, 112, "ten")
            Session.Press("^&Replace$")
            Session.Answer("SuperWarrior Browser - Error")
            Session.Click(Dialog, 85, 112)
            ' End and three BackSpaces erase "ten"; then 150, 160, 500 and 260 fill the four boxes
            ' in Tab order.
            Session.Xdo("key --delay 30 End BackSpace BackSpace BackSpace 1 5 0 Tab 1 6 0 Tab 5 0 0 Tab 2 6 0")
            Session.Press("^&Replace$")
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("navigate http://seven.example/")))
            ' The first four fields and the "# 1" tail are kept, and with the toolbar hidden
            ' 160+25=185 and 260−25=235.
            Assert.Equal(New Rectangle(150, 185, 500, 235), Session.Geometry(Session.WaitWindow("^SuperWarrior Browser$")))
        End Using
    End Sub

    <Fact>
    Public Sub LocSizReqDeleteItemRemovesItFromTheList()
        Using User As New Session
            OpenWithBadItem(User, "http://seven.example/|y|0|n|10")
            ' Delete Item removes the index after "#" from the list and saves it, leaving only
            ' Item0.
            Session.Press("^&Delete Item$")
            Assert.True(Session.WaitUntil(Function() User.Items().Length = 1))
            Assert.Equal({Item0}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub AnotherErrCodeSaysItIsNotInstalledProperly()
        Using User As New Session
            ' err 03 is a code with no dialog of its own, so only an error box comes and the
            ' program ends.
            Dim Startup As Process = User.Start("SWBStartup.exe", "err 03 " & Item0 & "# 0")
            Session.Answer("SuperWarrior Browser - Error")
            Assert.True(Startup.WaitForExit(10000))
        End Using
    End Sub
End Class
