' Stands in for DockPanelSuite's theme packages (ThemeVS2005 and the like), which NuGet does not
' serve for DockPanelSuite 3.1.1: without a theme whose factories all work, no DockContent can be shown.
' It keeps the library's own default factories (New DockPanel().Theme.Extender) and adds what they lack:
' a tab strip for panes, an auto-hide strip and window, the drag outline and the dock indicators. It draws with
' the colours of the DockPanelSkin it is given (the one the form designer builds).

Public Class PlainTheme
    Inherits ThemeBase

    Public Sub New(Optional skin As DockPanelSkin = Nothing)
        Me.Skin = If(skin, New DockPanelSkin())
        Using Panel As New DockPanel()
            Dim Defaults As DockPanelExtender = Panel.Theme.Extender
            Extender.WindowSplitterControlFactory = Defaults.WindowSplitterControlFactory
            Extender.DockWindowFactory = Defaults.DockWindowFactory
            Extender.DockPaneSplitterControlFactory = Defaults.DockPaneSplitterControlFactory
            Extender.DockPaneCaptionFactory = Defaults.DockPaneCaptionFactory
            Extender.DockIndicatorFactory = Defaults.DockIndicatorFactory
        End Using
        Dim F As New Factories(Me)
        Extender.DockPaneStripFactory = F
        Extender.AutoHideStripFactory = F
        Extender.AutoHideWindowFactory = F
        Extender.PaneIndicatorFactory = F
        Extender.PanelIndicatorFactory = F
        Extender.DockOutlineFactory = F
    End Sub

    ' Fills a rectangle with a skin gradient.
    Friend Shared Sub Fill(g As Graphics, r As Rectangle, grad As DockPanelGradient)
        If r.Width <= 0 OrElse r.Height <= 0 Then Return
        Using B As New LinearGradientBrush(r, grad.StartColor, grad.EndColor, grad.LinearGradientMode)
            g.FillRectangle(B, r)
        End Using
    End Sub

    Private Class Factories
        Implements DockPanelExtender.IDockPaneStripFactory, DockPanelExtender.IAutoHideStripFactory,
            DockPanelExtender.IPaneIndicatorFactory, DockPanelExtender.IPanelIndicatorFactory,
            DockPanelExtender.IDockOutlineFactory, DockPanelExtender.IAutoHideWindowFactory
        Private ReadOnly Theme As PlainTheme
        Sub New(theme As PlainTheme)
            Me.Theme = theme
        End Sub
        Public Function CreateDockPaneStrip(pane As DockPane) As DockPaneStripBase Implements DockPanelExtender.IDockPaneStripFactory.CreateDockPaneStrip
            Return New PaneStrip(pane, Theme.Skin.DockPaneStripSkin)
        End Function
        Public Function CreateAutoHideStrip(panel As DockPanel) As AutoHideStripBase Implements DockPanelExtender.IAutoHideStripFactory.CreateAutoHideStrip
            Return New AutoHideStrip(panel, Theme.Skin.AutoHideStripSkin)
        End Function
        Public Function CreateAutoHideWindow(panel As DockPanel) As DockPanel.AutoHideWindowControl Implements DockPanelExtender.IAutoHideWindowFactory.CreateAutoHideWindow
            Return New AutoHideWindow(panel)
        End Function
        Public Function CreatePaneIndicator(theme As ThemeBase) As DockPanel.IPaneIndicator Implements DockPanelExtender.IPaneIndicatorFactory.CreatePaneIndicator
            Return New Indicator(DockStyle.None)
        End Function
        Public Function CreatePanelIndicator(style As DockStyle, theme As ThemeBase) As DockPanel.IPanelIndicator Implements DockPanelExtender.IPanelIndicatorFactory.CreatePanelIndicator
            Return New Indicator(style)
        End Function
        Public Function CreateDockOutline() As DockOutlineBase Implements DockPanelExtender.IDockOutlineFactory.CreateDockOutline
            Return New Outline()
        End Function
    End Class

    ' The tabs of a pane: documents get a tab per content, tool windows only when they share a pane.
    Private Class PaneStrip
        Inherits DockPaneStripBase
        Private ReadOnly Skin As DockPaneStripSkin

        Sub New(pane As DockPane, skin As DockPaneStripSkin)
            MyBase.New(pane)
            Me.Skin = skin
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Font = skin.TextFont
        End Sub

        Private ReadOnly Property Colours As DockPaneStripGradient
            Get
                Return If(Appearance = DockPane.AppearanceStyle.Document, Skin.DocumentGradient, CType(Skin.ToolWindowGradient, DockPaneStripGradient))
            End Get
        End Property

        Protected Overrides Function MeasureHeight() As Integer
            If Appearance = DockPane.AppearanceStyle.ToolWindow AndAlso (DockPane.IsAutoHide OrElse Tabs.Count <= 1) Then Return 0
            Return Font.Height + 8
        End Function

        Private Function TabRectangle(index As Integer) As Rectangle
            Dim X As Integer = 2
            For I As Integer = 0 To index
                Dim W As Integer = TextRenderer.MeasureText(Tabs(I).Content.DockHandler.TabText, Font).Width + 12
                If I = index Then Return New Rectangle(X, 2, W, Height - 2)
                X += W + 1
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
            Return TabRectangle(Tabs.IndexOf(tab))
        End Function

        Protected Overrides Function HitTest(point As Point) As Integer
            For I As Integer = 0 To Tabs.Count - 1
                If TabRectangle(I).Contains(point) Then Return I
            Next
            Return -1
        End Function

        Protected Overrides Sub EnsureTabVisible(content As IDockContent)
            Invalidate()
        End Sub

        Public Overrides Function GetOutline(index As Integer) As GraphicsPath
            Dim P As New GraphicsPath()
            P.AddRectangle(RectangleToScreen(TabRectangle(index)))
            P.AddRectangle(DockPane.RectangleToScreen(DockPane.ClientRectangle))
            Return P
        End Function

        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            MyBase.OnMouseDown(e)
            Dim I As Integer = HitTest(e.Location)
            If e.Button = MouseButtons.Left AndAlso I >= 0 AndAlso DockPane.ActiveContent IsNot Tabs(I).Content Then DockPane.ActiveContent = Tabs(I).Content
        End Sub

        Protected Overrides Sub OnRefreshChanges()
            Invalidate()
        End Sub

        ' With DocumentStyle DockingMdi the documents are MDI children of the main form, drawn by its
        ' MdiClient, which the library leaves behind the DockPanel and shows through a hole cut in the
        ' panel's Region. Mono's Region only clips painting, not the window: so the MdiClient is laid over
        ' the document pane's content instead (in front of the panel, behind the auto-hide window).
        ' The library docks it back to Fill when the panel is shown: painting checks it again.
        Protected Overrides Sub OnLayout(e As LayoutEventArgs)
            MyBase.OnLayout(e)
            PlaceDocuments()
        End Sub

        Private Sub PlaceDocuments()
            Dim Client As MdiClient = DocumentsClient()
            Dim Active As Form = TryCast(DockPane.ActiveContent, Form)
            If Client Is Nothing OrElse Not DockPane.Visible OrElse Active Is Nothing OrElse Not Active.IsMdiChild Then Return
            Dim Host As Control = Client.Parent
            ' The library has put the active document over the pane's content, in MdiClient coordinates:
            ' the MdiClient's client area is made that rectangle.
            Dim Want As Rectangle = Host.RectangleToClient(Client.RectangleToScreen(Active.Bounds))
            Dim Edge As Size = Client.Size - Client.ClientSize
            Dim R As New Rectangle(Want.X - Edge.Width \ 2, Want.Y - Edge.Height \ 2, Want.Width + Edge.Width, Want.Height + Edge.Height)
            ' Only when it is behind the panel: moved again when already in front, it would go back behind.
            Dim Front As Integer = Host.Controls.GetChildIndex(DockPane.DockPanel)
            If Host.Controls.GetChildIndex(Client) > Front Then Host.Controls.SetChildIndex(Client, Front)
            If Client.Dock = DockStyle.None AndAlso Client.Bounds = R Then Return
            Client.Dock = DockStyle.None
            Client.Bounds = R
            DockPane.PerformLayout() ' places the documents again, now in the moved MdiClient
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            Dim Client As MdiClient = DocumentsClient()
            If disposing AndAlso Client IsNot Nothing Then Client.SendToBack()
            MyBase.Dispose(disposing)
        End Sub

        Private Function DocumentsClient() As MdiClient
            Dim Host As Control = DockPane?.DockPanel?.Parent
            If Host Is Nothing OrElse Host.IsDisposed OrElse Appearance <> DockPane.AppearanceStyle.Document OrElse DockPane.DockPanel.DocumentStyle <> DocumentStyle.DockingMdi Then Return Nothing
            Return Host.Controls.OfType(Of MdiClient)().FirstOrDefault()
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            PlaceDocuments()
            Fill(e.Graphics, ClientRectangle, Colours.DockStripGradient)
            For I As Integer = 0 To Tabs.Count - 1
                Dim Active As Boolean = Tabs(I).Content Is DockPane.ActiveContent
                Dim G As TabGradient = If(Active, Colours.ActiveTabGradient, Colours.InactiveTabGradient)
                Dim R As Rectangle = TabRectangle(I)
                Fill(e.Graphics, R, G)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, R.X, R.Y, R.Width - 1, R.Height)
                TextRenderer.DrawText(e.Graphics, Tabs(I).Content.DockHandler.TabText, Font, R, G.TextColor,
                    TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Next
        End Sub
    End Class

    ' The window an auto-hidden pane slides out in. The library's default one leaves its panes unplaced
    ' (1x1, so it slides out empty): the active pane fills it short of the splitter, which stands on the
    ' side towards the documents; the other panes wait out of sight.
    Private Class AutoHideWindow
        Inherits DockPanel.AutoHideWindowControl

        Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            Select Case DockState
                Case DockState.DockLeftAutoHide
                    Padding = New Padding(0, 0, 2, 0)
                    m_splitter.Dock = DockStyle.Right
                Case DockState.DockRightAutoHide
                    Padding = New Padding(2, 0, 0, 0)
                    m_splitter.Dock = DockStyle.Left
                Case DockState.DockTopAutoHide
                    Padding = New Padding(0, 0, 0, 2)
                    m_splitter.Dock = DockStyle.Bottom
                Case DockState.DockBottomAutoHide
                    Padding = New Padding(0, 2, 0, 0)
                    m_splitter.Dock = DockStyle.Top
                Case Else
                    Padding = Padding.Empty
            End Select
            Dim Shown As Rectangle = DisplayingRectangle
            Dim Hidden As New Rectangle(-Shown.Width, Shown.Y, Shown.Width, Shown.Height)
            For Each P As DockPane In Controls.OfType(Of DockPane)()
                P.Bounds = If(P Is ActivePane, Shown, Hidden)
            Next
            MyBase.OnLayout(levent)
        End Sub
    End Class

    ' The tabs of auto-hidden windows along the edges of the panel; the library slides a window out
    ' when its tab is clicked (or hovered).
    Private Class AutoHideStrip
        Inherits AutoHideStripBase
        Private ReadOnly Skin As AutoHideStripSkin
        Private Shared ReadOnly Sides As DockState() = {DockState.DockLeftAutoHide, DockState.DockRightAutoHide, DockState.DockTopAutoHide, DockState.DockBottomAutoHide}

        Sub New(panel As DockPanel, skin As AutoHideStripSkin)
            MyBase.New(panel)
            Me.Skin = skin
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Font = skin.TextFont
        End Sub

        Protected Overrides Function MeasureHeight() As Integer
            Return Font.Height + 8
        End Function

        ' Every tab with its rectangle and whether it stands on a left or right edge.
        Private Function TabLayout() As List(Of Tuple(Of Tab, Rectangle, Boolean))
            Dim Result As New List(Of Tuple(Of Tab, Rectangle, Boolean))
            For Each Side As DockState In Sides
                Dim Strip As Rectangle = GetTabStripRectangle(Side)
                Dim Vertical As Boolean = Side = DockState.DockLeftAutoHide OrElse Side = DockState.DockRightAutoHide
                Dim Pos As Integer = If(Vertical, Strip.Top, Strip.Left) + 2
                For Each P As Pane In GetPanes(Side)
                    For Each T As Tab In P.AutoHideTabs
                        Dim L As Integer = TextRenderer.MeasureText(T.Content.DockHandler.TabText, Font).Width + 12
                        Dim R As Rectangle = If(Vertical, New Rectangle(Strip.Left, Pos, Strip.Width, L), New Rectangle(Pos, Strip.Top, L, Strip.Height))
                        Result.Add(Tuple.Create(T, R, Vertical))
                        Pos += L + 2
                    Next
                    Pos += 6
                Next
            Next
            Return Result
        End Function

        Protected Overrides Function GetTabBounds(tab As Tab) As Rectangle
            For Each T In TabLayout()
                If T.Item1 Is tab Then Return T.Item2
            Next
            Return Rectangle.Empty
        End Function

        Protected Overrides Function HitTest(point As Point) As IDockContent
            For Each T In TabLayout()
                If T.Item2.Contains(point) Then Return T.Item1.Content
            Next
            Return Nothing
        End Function

        Protected Overrides Sub OnRefreshChanges()
            Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            For Each Side As DockState In Sides
                Fill(e.Graphics, GetTabStripRectangle(Side), Skin.DockStripGradient)
            Next
            Using Text As New SolidBrush(Skin.TabGradient.TextColor), Centred As New StringFormat()
                Centred.Alignment = StringAlignment.Center
                Centred.LineAlignment = StringAlignment.Center
                For Each T In TabLayout()
                    Dim R As Rectangle = T.Item2
                    Fill(e.Graphics, R, Skin.TabGradient)
                    e.Graphics.DrawRectangle(SystemPens.ControlDark, R.X, R.Y, R.Width - 1, R.Height - 1)
                    ' Text runs along the tab: turned a quarter round on the left and right edges.
                    Dim Saved As GraphicsState = e.Graphics.Save()
                    e.Graphics.TranslateTransform(R.X + R.Width / 2.0F, R.Y + R.Height / 2.0F)
                    If T.Item3 Then e.Graphics.RotateTransform(90)
                    e.Graphics.DrawString(T.Item1.Content.DockHandler.TabText, Font, Text, 0, 0, Centred)
                    e.Graphics.Restore(Saved)
                Next
            End Using
        End Sub
    End Class

    ' A dock indicator shown while a window is dragged: Style None is the pane's cross of five
    ' squares (left, top, centre, right, bottom); any other style is one square at an edge of the panel.
    Private Class Indicator
        Inherits Control
        Implements DockPanel.IPaneIndicator, DockPanel.IPanelIndicator, DockPanel.IHitTest
        Private Const Cell As Integer = 28
        Private ReadOnly Style As DockStyle
        Private m_Status As DockStyle = DockStyle.None

        Sub New(style As DockStyle)
            Me.Style = style
            Size = If(style = DockStyle.None, New Size(3 * Cell, 3 * Cell), New Size(Cell, Cell))
            If style = DockStyle.None Then Region = New Region(Cross())
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint, True)
        End Sub

        Private Function Squares() As Dictionary(Of DockStyle, Rectangle)
            Dim D As New Dictionary(Of DockStyle, Rectangle)
            If Style <> DockStyle.None Then
                D.Add(Style, New Rectangle(0, 0, Cell, Cell))
            Else
                D.Add(DockStyle.Top, New Rectangle(Cell, 0, Cell, Cell))
                D.Add(DockStyle.Left, New Rectangle(0, Cell, Cell, Cell))
                D.Add(DockStyle.Fill, New Rectangle(Cell, Cell, Cell, Cell))
                D.Add(DockStyle.Right, New Rectangle(2 * Cell, Cell, Cell, Cell))
                D.Add(DockStyle.Bottom, New Rectangle(Cell, 2 * Cell, Cell, Cell))
            End If
            Return D
        End Function

        Private Function Cross() As GraphicsPath
            Dim P As New GraphicsPath()
            For Each R As Rectangle In Squares().Values
                P.AddRectangle(R)
            Next
            Return P
        End Function

        Public Function HitTest(pt As Point) As DockStyle Implements DockPanel.IHitTest.HitTest
            If Not Visible Then Return DockStyle.None
            Dim Local As Point = PointToClient(pt)
            For Each S In Squares()
                If S.Value.Contains(Local) Then Return S.Key
            Next
            Return DockStyle.None
        End Function

        Public Property Status As DockStyle Implements DockPanel.IHitTest.Status
            Get
                Return m_Status
            End Get
            Set(value As DockStyle)
                m_Status = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            For Each S In Squares()
                Dim R As Rectangle = S.Value
                e.Graphics.FillRectangle(If(S.Key = m_Status, SystemBrushes.Highlight, SystemBrushes.Control), R)
                e.Graphics.DrawRectangle(SystemPens.ControlDarkDark, R.X, R.Y, R.Width - 1, R.Height - 1)
                ' A bar on the side the window would take (the whole inner square for Fill).
                Dim Inner As Rectangle = Rectangle.Inflate(R, -6, -6)
                Select Case S.Key
                    Case DockStyle.Left : Inner.Width = 6
                    Case DockStyle.Right : Inner.X = Inner.Right - 6 : Inner.Width = 6
                    Case DockStyle.Top : Inner.Height = 6
                    Case DockStyle.Bottom : Inner.Y = Inner.Bottom - 6 : Inner.Height = 6
                End Select
                e.Graphics.FillRectangle(SystemBrushes.ActiveCaption, Inner)
            Next
        End Sub

        Private Property P_Location As Point Implements DockPanel.IPaneIndicator.Location, DockPanel.IPanelIndicator.Location
            Get
                Return Location
            End Get
            Set(value As Point)
                Location = value
            End Set
        End Property
        Private Property P_Visible As Boolean Implements DockPanel.IPaneIndicator.Visible, DockPanel.IPanelIndicator.Visible
            Get
                Return Visible
            End Get
            Set(value As Boolean)
                Visible = value
            End Set
        End Property
        Private ReadOnly Property P_Left As Integer Implements DockPanel.IPaneIndicator.Left
            Get
                Return Left
            End Get
        End Property
        Private ReadOnly Property P_Top As Integer Implements DockPanel.IPaneIndicator.Top
            Get
                Return Top
            End Get
        End Property
        Private ReadOnly Property P_Right As Integer Implements DockPanel.IPaneIndicator.Right
            Get
                Return Right
            End Get
        End Property
        Private ReadOnly Property P_Bottom As Integer Implements DockPanel.IPaneIndicator.Bottom
            Get
                Return Bottom
            End Get
        End Property
        Private ReadOnly Property P_ClientRectangle As Rectangle Implements DockPanel.IPaneIndicator.ClientRectangle
            Get
                Return ClientRectangle
            End Get
        End Property
        Private ReadOnly Property P_Bounds As Rectangle Implements DockPanel.IPanelIndicator.Bounds
            Get
                Return Bounds
            End Get
        End Property
        Private ReadOnly Property P_Width As Integer Implements DockPanel.IPaneIndicator.Width, DockPanel.IPanelIndicator.Width
            Get
                Return Width
            End Get
        End Property
        Private ReadOnly Property P_Height As Integer Implements DockPanel.IPaneIndicator.Height, DockPanel.IPanelIndicator.Height
            Get
                Return Height
            End Get
        End Property
        Private ReadOnly Property P_DisplayingGraphicsPath As GraphicsPath Implements DockPanel.IPaneIndicator.DisplayingGraphicsPath
            Get
                Return Cross()
            End Get
        End Property
    End Class

    ' The outline of where a dragged window would go: a translucent borderless form over that place.
    Private Class Outline
        Inherits DockOutlineBase
        Private ReadOnly Shape As New Form With {.FormBorderStyle = FormBorderStyle.None, .ShowInTaskbar = False,
            .StartPosition = FormStartPosition.Manual, .BackColor = SystemColors.Highlight, .Opacity = 0.4}

        Protected Overrides Sub OnShow()
            Dim R As Rectangle
            If DockTo Is Nothing Then
                R = FloatWindowBounds
            Else
                R = DockTo.RectangleToScreen(DockTo.ClientRectangle)
                Dim Part As Integer = If(TypeOf DockTo Is DockPanel AndAlso Not FlagFullEdge, 4, 2)
                Select Case Dock
                    Case DockStyle.Left : R.Width \= Part
                    Case DockStyle.Right : R.X = R.Right - R.Width \ Part : R.Width \= Part
                    Case DockStyle.Top : R.Height \= Part
                    Case DockStyle.Bottom : R.Y = R.Bottom - R.Height \ Part : R.Height \= Part
                End Select
            End If
            Shape.Bounds = R
            If Not Shape.Visible Then Shape.Show()
        End Sub

        Protected Overrides Sub OnClose()
            Shape.Hide()
        End Sub
    End Class
End Class
