Imports System.Reflection
Imports NorneRo

' The window's jobs, through frmTypeApp as the program builds it: its real controls and handlers.
Public Class FormTests
    Implements IDisposable

    ''' <summary>
    ''' Each Start replaces this with a new window, and Dispose releases only the one the last Start
    ''' made, so a test that starts twice disposes the earlier window itself.
    ''' </summary>
    Private window As frmTypeApp

    ' Shows the window as the start does, with lastLoc as the last run saved it.
    Private Sub Start(ByVal lastLoc As Point, ByVal bounds As Rectangle)
        ' Set before the window is built and shown, because placement is checked right after Show.
        ' Point.Empty counts as no saved place, and the first-run test expects such a window to be
        ' centred.
        NorneRo.My.MySettings.Default.lastLoc = lastLoc
        window = New frmTypeApp()
        ' Must be in place before Show, since the saved place is pulled back inside these bounds
        ' when the window appears.
        window.startBounds = bounds
        window.Show()
        ' Runs the queued show and layout messages so the asserts see the settled window.
        Application.DoEvents()
    End Sub

    ' Raises a control's event as a click, a key or the mouse would.
    Private Shared Sub Raise(ByVal target As Control, ByVal name As String, ByVal args As EventArgs)
        ' Finds the protected OnXxx overload whose only parameter is exactly the args' runtime
        ' type, so KeyEventArgs picks OnKeyDown(KeyEventArgs). If no overload matches, GetMethod
        ' gives Nothing and the call throws, failing the test.
        target.GetType().GetMethod(name, BindingFlags.Instance Or BindingFlags.NonPublic, Nothing, New Type() {args.GetType()}, Nothing).Invoke(target, New Object() {args})
    End Sub

    ' The window manager changes a window's state a moment after the program asks.
    Private Shared Function Eventually(ByVal condition As Func(Of Boolean)) As Boolean
        ' At most 50 tries 20 ms apart, about one second, before giving up.
        For tries As Integer = 1 To 50
            If condition() Then Return True
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Next
        ' False makes the caller's Assert.True fail.
        Return False
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        window.Dispose()
    End Sub

    <Fact>
    Public Sub StartShowsTitleAndIconCentredOnFirstRun()
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Start(Point.Empty, bounds)
        Assert.Equal(FormBorderStyle.None, window.FormBorderStyle)
        Assert.Equal("MelroTor", window.lblTitle.Text)
        Assert.NotNull(window.pbIco.Image)
        ' Zero when the left and right margins are equal. The range allows an odd leftover pixel:
        ' with a width of 1920 and 801, Left 559 gives 1118+801-1920 = -1.
        Assert.InRange(2 * window.Left + window.Width - bounds.Width, -1, 1)
        Assert.InRange(2 * window.Top + window.Height - bounds.Height, -1, 1)
    End Sub

    <Fact>
    Public Sub CloseButtonMenuAndAltF4CloseTheWindow()
        ' A button, a menu item, and Alt+F4 sent to the browser control.
        Dim closers() As Action = {Sub() window.btnClose.PerformClick(), _
                                   Sub() window.CloseToolStripMenuItem.PerformClick(), _
                                   Sub() Raise(window.wbMainApp, "OnKeyDown", New KeyEventArgs(Keys.Alt Or Keys.F4))}
        For Each closeWindow As Action In closers
            ' A fresh window for each closer, since the previous one is gone.
            Start(Point.Empty, Screen.PrimaryScreen.Bounds)
            closeWindow()
            ' Closing may dispose or only hide, so either passes.
            Assert.True(window.IsDisposed OrElse Not window.Visible)
        Next
    End Sub

    <Fact>
    Public Sub MinimizeButtonAndMenuMinimise()
        Start(Point.Empty, Screen.PrimaryScreen.Bounds)
        window.btnMin.PerformClick()
        Assert.True(Eventually(Function() window.WindowState = FormWindowState.Minimized))
        ' Restored first so that the menu's minimise shows up as a change of state.
        window.WindowState = FormWindowState.Normal
        Assert.True(Eventually(Function() window.WindowState = FormWindowState.Normal))
        window.MinimizeToolStripMenuItem.PerformClick()
        Assert.True(Eventually(Function() window.WindowState = FormWindowState.Minimized))
    End Sub

    <Fact>
    Public Sub IconClickAndAltSpaceOpenTheMenuBelowTheIcon()
        Start(Point.Empty, Screen.PrimaryScreen.Bounds)
        ' Worked out before the menu opens: one pixel below the icon's bottom-left corner, in
        ' screen coordinates.
        Dim below As Point = window.PointToScreen(window.pbIco.Location + New Point(0, window.pbIco.Height + 1))
        Raise(window.pbIco, "OnClick", EventArgs.Empty)
        Assert.True(window.cmsDefault.Visible)
        Assert.Equal(below, window.cmsDefault.Location)
        window.cmsDefault.Close()
        Raise(window.lblTitle, "OnKeyDown", New KeyEventArgs(Keys.Alt Or Keys.Space))
        ' Pumps messages before checking that the key opened the menu.
        Application.DoEvents()
        Assert.True(window.cmsDefault.Visible)
        Assert.Equal(below, window.cmsDefault.Location)
        ' Or joins the three flags, so any one of them enabled fails.
        Assert.False(window.RestoreToolStripMenuItem.Enabled Or window.SizeToolStripMenuItem.Enabled Or window.MaximizeToolStripMenuItem.Enabled)
        window.cmsDefault.Close()
    End Sub

    <Fact>
    Public Sub PressingOnTheTitleBarAndMovingDragsTheWindow()
        Start(New Point(100, 100), Screen.PrimaryScreen.Bounds)
        Dim target As New Point(300, 200)
        For Each grip As Control In {window.panTitle, window.lblTitle, window.trimTop}
            ' The grabbed point, in the window, stays under the cursor.
            Assert.True(Eventually(Function() window.PointToScreen(Point.Empty) = window.Location))
            ' The offset of grip point (10,5) from the window's top-left, matching the MouseDown
            ' coordinates below.
            Dim grab As Size = grip.PointToScreen(New Point(10, 5)) - window.Location
            Raise(grip, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, 10, 5, 0))
            ' Moves 40,30 further each pass: 340,230, then 380,260, then 420,290.
            target += New Size(40, 30)
            Cursor.Position = target
            ' The move args carry 0,0, so only Cursor.Position can bring the window to the target.
            Raise(grip, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, 0, 0, 0))
            Raise(grip, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
            ' With a grab of (15,35) and a target of (340,230), the window lands at (325,195).
            Assert.Equal(target - grab, window.Location)
            ' The place is saved to lastLoc when the drag ends.
            Assert.Equal(window.Location, NorneRo.My.MySettings.Default.lastLoc)
        Next
    End Sub

    <Fact>
    Public Sub MoveHoldsTheCursorOnTheTitleBarUntilEscapeOrMouseUp()
        Start(New Point(100, 100), Screen.PrimaryScreen.Bounds)
        window.MoveToolStripMenuItem.PerformClick()
        ' The cursor is put at the centre of the title bar.
        Assert.Equal(window.Location + New Point(window.Width * 0.5, window.panTitle.Height * 0.5), Cursor.Position)
        Assert.Equal(Cursors.SizeAll, window.panTitle.Cursor)
        Raise(window.lblTitle, "OnKeyDown", New KeyEventArgs(Keys.Escape))
        Assert.Equal(Cursors.Default, window.panTitle.Cursor)
        window.MoveToolStripMenuItem.PerformClick()
        ' Mouse-up, like Escape, ends the move mode.
        Raise(window.panTitle, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
        Assert.Equal(Cursors.Default, window.panTitle.Cursor)
        Assert.False(window.dragIcon)
    End Sub

    <Fact>
    Public Sub SavedPlaceIsRestoredAndPulledBackInsideStartBounds()
        ' The bounds are off the origin, so both edges are tested: X 100 to 1300, Y 50 to 950.
        Dim bounds As New Rectangle(100, 50, 1200, 900)
        Start(New Point(150, 80), bounds)
        Assert.Equal(New Point(150, 80), window.Location)
        window.Dispose()
        ' X 20 is left of 100 and Y 2000 is below 950, so the window is pinned to the left and
        ' bottom edges.
        Start(New Point(20, 2000), bounds)
        Assert.Equal(New Point(100, bounds.Bottom - window.Height), window.Location)
        window.Dispose()
        ' X 5000 is past 1300, so the window's right edge lands on 1300; Y 10 is raised to 50.
        Start(New Point(5000, 10), bounds)
        Assert.Equal(New Point(bounds.Right - window.Width, 50), window.Location)
    End Sub
End Class
