''' <summary>
''' A borderless window that loads a web page with myHWKey added as its id query value. It restores
''' its last saved screen position, clamped into startBounds, and saves the clamped value. Mouse
''' events from the title-bar controls move the window. The icon menu and keyboard shortcuts stand
''' in for a system menu. The dragMode and dragIcon flags are shared by the mouse, menu and key
''' handlers: the menu's Move item sets dragIcon and confines the cursor, and the next title
''' mouse-down or mouse-up, or Escape, releases it.
''' </summary>
Public Class frmTypeApp
    Public wbAppStart As WebBrowser
    ''' <summary>
    ''' Must be assigned before Load runs, since Load adds it to the page URL; a Nothing value
    ''' concatenates as an empty id.
    ''' </summary>
    Public myHWKey As String

    ''' <summary>
    ''' True from a title mouse-down until the matching mouse-up; while set, mouse moves reposition
    ''' the window.
    ''' </summary>
    Public dragMode As Boolean
    Public dragIcon As Boolean
    Public dragStart As Point
    Public dragOffset As Point
    Public boundsEdge As Double
    ''' <summary>
    ''' Must be set before Load, because a saved position is clamped into this rectangle.
    ''' </summary>
    Public startBounds As Rectangle

    Private Sub frmTypeApp_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = Me.Text
        pbIco.Image = (New Icon(Me.Icon, 16, 16)).ToBitmap

        ' Only top-level controls and their direct children get the handler, so keys pressed in
        ' more deeply nested controls never reach frmTypeApp_KeyDown.
        For Each outerControl As Control In Me.Controls
            AddHandler outerControl.KeyDown, AddressOf Me.frmTypeApp_KeyDown
            If outerControl.Controls.Count > 0 Then
                For Each innerControl As Control In outerControl.Controls
                    AddHandler innerControl.KeyDown, AddressOf Me.frmTypeApp_KeyDown
                Next
            End If
        Next

        Me.Focus()
        WindowState = FormWindowState.Minimized
        WindowState = FormWindowState.Normal

        Dim xy As Point = My.Settings.lastLoc
        ' An empty setting means no saved position, so the window is centred: a 1920-wide screen
        ' and an 800-wide form give X = 960 - 400 = 560.
        If xy = Point.Empty Then
            xy = New Point(My.Computer.Screen.Bounds.Width * 0.5 - Me.Width * 0.5, My.Computer.Screen.Bounds.Height * 0.5 - Me.Height * 0.5)
        Else
            ' Left and top are clamped before right and bottom, so a window larger than
            ' startBounds ends up aligned to the right and bottom edges.
            If xy.X < startBounds.Left Then xy.X = startBounds.Left
            If xy.Y < startBounds.Top Then xy.Y = startBounds.Top
            ' With Right 1024, width 400 and a saved X of 900, 900 + 400 = 1300 exceeds 1024, so X
            ' becomes 624.
            If (xy + New Point(Me.Size)).X > startBounds.Right Then xy.X = startBounds.Right - Me.Width
            If (xy + New Point(Me.Size)).Y > startBounds.Bottom Then xy.Y = startBounds.Bottom - Me.Height
        End If
        Me.SetDesktopLocation(xy.X, xy.Y)
        My.Settings.lastLoc = xy

        Dim wbExternalUrl As String = "http://lessons.example/desktop/"

        If Not String.IsNullOrEmpty(wbExternalUrl) Then
            wbExternalUrl = wbExternalUrl + "?id=" + myHWKey
        End If

        wbMainApp.Navigate(wbExternalUrl)
    End Sub

    Private Sub Close_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click, CloseToolStripMenuItem.Click
        Application.Exit()
    End Sub

    Private Sub Minimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MinimizeToolStripMenuItem.Click, _
                                                                                            btnMin.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub pbIco_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbIco.Click
        ' The menu opens one pixel below the icon's bottom edge.
        cmsDefault.Show(Me, pbIco.Location + New Point(0, pbIco.Height + 1))
    End Sub

    Private Sub Title_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                Handles panTitle.MouseDown, _
                                        trimRightUpper.MouseDown, _
                                        trimTop.MouseDown, _
                                        trimLeftUpper.MouseDown, _
                                        lblTitle.MouseDown
        If Not dragMode Then
            dragMode = True
            ' e.Location is relative to the sender, so it passes through screen coordinates into
            ' form coordinates.
            dragStart = PointToClient(CType(sender, Control).PointToScreen(e.Location))
            If dragIcon Then
                ' The first mouse-down after the Move menu item releases the cursor confinement
                ' and starts an ordinary drag.
                Cursor.Clip = New Rectangle(0, 0, 0, 0)
                panTitle.Cursor = Cursors.Default
            End If
        End If
    End Sub

    Private Sub Title_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                                Handles panTitle.MouseMove, _
                                        trimRightUpper.MouseMove, _
                                        trimTop.MouseMove, _
                                        trimLeftUpper.MouseMove, _
                                        lblTitle.MouseMove
        ' dragStart is the grab point in the window, whichever title control was clicked, so that
        ' point stays under the cursor while the window moves.
        If dragMode Then Me.SetDesktopLocation(MousePosition.X - dragStart.X, MousePosition.Y - dragStart.Y)
    End Sub

    Private Sub Title_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) _
                              Handles lblTitle.MouseUp, _
                                      trimRightUpper.MouseUp, _
                                      trimTop.MouseUp, _
                                      trimLeftUpper.MouseUp, _
                                      panTitle.MouseUp
        dragMode = False
        If dragIcon Then
            dragIcon = False
            panTitle.Cursor = Cursors.Default
            Cursor.Clip = New Rectangle(0, 0, 0, 0)
        End If
    End Sub

    Private Sub MoveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MoveToolStripMenuItem.Click
        ' For a form at (100,50) that is 800 wide with a 30-high title panel, the cursor goes to
        ' (500,65) and is confined to (100,50,800,30).
        Cursor.Position = Me.Location + New Point(Me.Width * 0.5, panTitle.Height * 0.5)
        Cursor.Clip = New Rectangle(Me.Location.X, Me.Location.Y, Me.Width, panTitle.Height)
        dragIcon = True
        panTitle.Cursor = Cursors.SizeAll
    End Sub

    Private Sub frmTypeApp_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Escape cancels a menu-started move without moving the window.
        If e.KeyData = Keys.Escape Then
            If dragIcon Then
                dragIcon = False
                panTitle.Cursor = Cursors.Default
                Cursor.Clip = New Rectangle(0, 0, 0, 0)
            End If
        ElseIf e.Alt And e.KeyCode = Keys.Space Then
            pbIco.Focus()
            ' Opened once the Alt+Space character that follows this key is handled: under Mono an
            ' open menu takes that character and fails on it.
            BeginInvoke(New Action(Of Control, Point)(AddressOf cmsDefault.Show), Me, pbIco.Location + New Point(0, pbIco.Height + 1))
        ElseIf e.Alt And e.KeyCode = Keys.F4 Then
            ' Like Close_Click, Alt+F4 exits the whole application rather than closing only this
            ' form.
            Application.Exit()
        End If
    End Sub
End Class
