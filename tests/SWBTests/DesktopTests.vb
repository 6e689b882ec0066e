Imports System.Text.RegularExpressions

''' <summary>
''' A desktop window's jobs, the window started as SWBStartup starts it and driven by pointer.
''' </summary>
Public Class DesktopTests

    ''' <summary>
    ''' Fields run URL, scroll bars, auto refresh time and unit, then left, top, width and height;
    ''' LocSizReq keeps the first four as they stand and fills the last four from its boxes.
    ''' </summary>
    Private Const Item As String = "http://desk.example/|y|0|n|150|160|800|300"
    Private Const Other As String = "http://other.example/|y|0|n|100|600|300|200"
    ''' <summary>
    ''' The item's place with the toolbar hidden: 25 pixels lower and 25 shorter, so 160+25=185 and
    ''' 300−25=275, as ShowToolbar expects a shown window 25 taller than a hidden one.
    ''' </summary>
    Private Shared ReadOnly Hidden As New Rectangle(150, 185, 800, 275)
    ''' <summary>
    ''' With the toolbar showing, the window has exactly the item's left, top, width and height.
    ''' </summary>
    Private Shared ReadOnly Shown As New Rectangle(150, 160, 800, 300)

    ''' <summary>
    ''' Stores the items, opens the desktop of the last one and shows its toolbar.
    ''' </summary>
    Private Shared Function Open(ByVal User As Session, ByVal ParamArray Items As String()) As String
        User.WriteItems(Items)
        ' Index is the item's place in the list, so of two items the last opens as index 1, the
        ' line its Close and Remove Item later act on.
        Dim Window As String = User.Desktop(Items.Last(), Items.Length - 1)
        Session.ShowToolbar(Window)
        Return Window
    End Function

    Private Shared Function Count(ByVal User As Session, ByVal Text As String) As Integer
        Return Regex.Matches(User.Output(), Regex.Escape(Text)).Count
    End Function

    <Fact>
    Public Sub OpensThePageWithAutoRefreshAtItsPlaceWithTheToolbarHidden()
        Using User As New Session
            ' Opened without ShowToolbar; refresh time 1 with unit S must give at least two reload
            ' lines within five seconds.
            Dim Window As String = User.Desktop("http://desk.example/|y|1|S|150|160|800|300")
            Assert.Equal(Hidden, Session.Geometry(Window))
            Assert.Empty(Session.Windows("^ToolStrip$"))
            Assert.Contains("navigate http://desk.example/", User.Output())
            Assert.True(Session.WaitUntil(Function() Count(User, "reload http://desk.example/") >= 2, 5))
        End Using
    End Sub

    <Fact>
    Public Sub AnUnreadableItemIsHandedToSWBStartup()
        Using User As New Session
            ' An empty command line is refused with an error box, after which the desktop ends.
            Dim Desktop As Process = User.Start("SWBDesktop.exe", "")
            Session.Answer("SuperWarrior Browser - Error")
            Assert.True(Desktop.WaitForExit(10000))
            ' The bad URL goes to SWBStartup, whose message box is answered before its dialog,
            ' found by a control whose X window takes the item's text.
            Assert.True(User.Start("SWBDesktop.exe", """notaurl|y|0|n|150|160|800|300#"" 0").WaitForExit(20000))
            Session.Answer("SWBStartup")
            Session.WaitWindow("^notaurl$")
            Session.Press("^&Delete Item$")
            ' Only five fields: the desktop ends, and the dialog's label shows the item cut from
            ' the command line up to "#", so the pattern escapes its pipes.
            Assert.True(User.Start("SWBDesktop.exe", """http://desk.example/|y|0|n|150#"" 0").WaitForExit(20000))
            Session.WaitWindow("^http://desk.example/\|y\|0\|n\|150$")
        End Using
    End Sub

    <Fact>
    Public Sub TheToolbarShowsAtTheTopEdgeAndHidesWhenLeft()
        Using User As New Session
            Dim Window As String = Open(User, Item)
            Assert.Equal(Shown, Session.Geometry(Window))
            Assert.NotEmpty(Session.Windows("^ToolStrip$"))
            ' 400,300 lies inside the window but below the toolbar, so the pointer has left the
            ' top edge.
            Session.Xdo("mousemove 400 300")
            Assert.True(Session.WaitUntil(Function() Session.Geometry(Window) = Hidden, 5))
        End Using
    End Sub

    <Fact>
    Public Sub ScrollBarsOffAndAutoHideOffStayAndAreSaved()
        Using User As New Session
            Dim Window As String = Open(User, Item)
            ' Scroll bars go from y to n and Auto Hide goes off, so the pointer leaving must keep
            ' the Shown geometry.
            Session.ClickToolbar(Window, "Scroll Bars")
            Session.ClickToolbar(Window, "Auto Hide")
            Session.Xdo("mousemove 400 300")
            Threading.Thread.Sleep(1500)
            Assert.Equal(Shown, Session.Geometry(Window))
            Session.ClickToolbar(Window, "Close")
            ' A saved line starts with a space, so that space is the sign the save has landed;
            ' numbers get a leading space too, and top and height stay 160 and 300 with the
            ' toolbar shown.
            Assert.True(Session.WaitUntil(Function() User.Items()(0).StartsWith(" ")))
            Assert.Equal({" http://desk.example/|n|0|n| 150| 160| 800| 300"}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub BordersKeepThePageAndClosingByHandSavesTheHeightWithTheToolbar()
        Using User As New Session
            Dim Window As String = Open(User, Other, Item)
            ' Borders puts a framed window of the same name in place of the borderless one, so the
            ' wait is for a single window whose id differs from the old one.
            Session.ClickToolbar(Window, "Borders")
            Assert.True(Session.WaitUntil(Function() Session.Windows("^SuperWarrior Browser$").Length = 1 AndAlso Session.Windows("^SuperWarrior Browser$")(0) <> Window))
            Window = Session.WaitWindow("^SuperWarrior Browser$")
            Dim Framed As Rectangle = Session.Geometry(Window)
            ' Moved by the frame's borders and caption (1, 1 and 16 here); the pointer left in the old
            ' window may hide the toolbar, which keeps the bottom edge.
            Assert.Equal(New Point(148, 442), New Point(Framed.X, Framed.Bottom))
            Assert.DoesNotContain("SKIP_TASKBAR", Session.Run("xprop", "-id " & Window & " _NET_WM_STATE"))
            ' Width−13, 11 hits the frame's close button, closing by hand rather than by the
            ' toolbar.
            Session.Click(Window, Framed.Width - 13, 11)
            Assert.True(Session.WaitUntil(Function() User.Items().Length = 2 AndAlso User.Items()(1).Contains("|148|")))
            ' Closing by hand writes the numbers without leading spaces, the framed left 148 and
            ' top, and height 300 with the toolbar counted; the other item stays as written.
            Assert.Equal({Other, " http://desk.example/|y|0|n|148|" & Framed.Y & "|800|300"}, User.Items())
        End Using
    End Sub
    <Fact>
    Public Sub AutoRefreshStopsAndStartsByItsButtonAndChecksTimeAndUnit()
        Using User As New Session
            Dim Window As String = Open(User, "http://desk.example/|y|1|S|150|160|800|300")
            ' Turns auto refresh off; the half second lets a reload already due be printed before
            ' counting.
            Session.ClickToolbar(Window, "Auto Refresh")
            Threading.Thread.Sleep(500)
            Dim Stopped As Integer = Count(User, "reload ")
            ' 2.5 seconds spans more than two refreshes of time 1, unit S, so any reload would
            ' raise the count.
            Threading.Thread.Sleep(2500)
            Assert.Equal(Stopped, Count(User, "reload "))
            Session.ClickToolbar(Window, "Auto Refresh")
            Assert.True(Session.WaitUntil(Function() Count(User, "reload ") > Stopped, 5))
        End Using
        Dim Heights As New List(Of Integer)
        ' Time 0 with unit n, then time 5 with unit x; turning auto refresh on shows an error box
        ' in each case, and the box's height tells the two messages apart.
        For Each Refresh As String In {"0|n", "5|x"}
            Using User As New Session
                Dim Window As String = Open(User, "http://desk.example/|y|" & Refresh & "|150|160|800|300")
                ' An unknown unit leaves auto refresh on, without a time; the first click stops it.
                If Refresh = "5|x" Then Session.ClickToolbar(Window, "Auto Refresh")
                Session.ClickToolbar(Window, "Auto Refresh")
                Heights.Add(Session.Geometry(Session.WaitWindow("^SuperWarrior Browser - Error$")).Height)
                Session.Answer("SuperWarrior Browser - Error")
            End Using
        Next
        ' The unit's message lists S, M and H on lines of their own.
        Assert.True(Heights(1) > Heights(0) + 10, String.Join(",", Heights))
    End Sub

    <Fact>
    Public Sub RefreshReloadsThePage()
        Using User As New Session
            Session.ClickToolbar(Open(User, Item), "Refresh")
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("reload http://desk.example/"), 5))
        End Using
    End Sub

    <Fact>
    Public Sub DraggingTheToolbarMovesTheBorderlessWindow()
        Using User As New Session
            Dim Window As String = Open(User, Item)
            ' Presses on the toolbar at 795,12 and drags four steps of 15 by 10, so 150+60=210 and
            ' 160+40=200, size unchanged.
            Session.Xdo("mousemove --window " & Window & " 795 12 mousedown 1")
            For Steps As Integer = 1 To 4
                Session.Xdo("mousemove_relative 15 10")
                Threading.Thread.Sleep(100)
            Next
            Session.Xdo("mouseup 1")
            Assert.True(Session.WaitUntil(Function() Session.Geometry(Window) = New Rectangle(210, 200, 800, 300), 5))
        End Using
    End Sub

    <Fact>
    Public Sub CloseSavesTheStateInPlaceOfItsItem()
        Using User As New Session
            Dim Desktop As String = Open(User, Other, Item)
            ' Close writes this desktop's state over index 1 only; Other stays as written and the
            ' window goes.
            Session.ClickToolbar(Desktop, "Close")
            Assert.True(Session.WaitUntil(Function() User.Items()(1).StartsWith(" ")))
            Assert.Equal({Other, " http://desk.example/|y|0|n| 150| 160| 800| 300"}, User.Items())
            Assert.True(Session.WaitUntil(Function() Session.Windows("^SuperWarrior Browser$").Length = 0))
        End Using
    End Sub

    <Fact>
    Public Sub RemoveItemAsksAndOnlyYesRemovesTheItem()
        Using User As New Session
            Dim Window As String = Open(User, Other, Item)
            Session.ClickToolbar(Window, "Remove Item")
            ' No must leave both the window and the list as they are.
            Session.Press("^No$")
            Threading.Thread.Sleep(1000)
            Assert.Equal({Window}, Session.Windows("^SuperWarrior Browser$"))
            ' The toolbar is shown again, as answering the question moved the pointer off it.
            Session.ShowToolbar(Window)
            Session.ClickToolbar(Window, "Remove Item")
            Session.Press("^Yes$")
            ' Yes removes index 1 and leaves Other alone; the output is shown if the wait fails.
            Assert.True(Session.WaitUntil(Function() User.Items().Length = 1), User.Output())
            Assert.Equal({Other}, User.Items())
        End Using
    End Sub

    <Fact>
    Public Sub OpenInNewWindowStartsSWBrowserWithThePage()
        Using User As New Session
            Session.ClickToolbar(Open(User, Item), "Open in New Window")
            Assert.True(Session.WaitUntil(Function() User.Output().Contains("SWBrowser opens http://desk.example/"), 10))
        End Using
    End Sub
End Class
