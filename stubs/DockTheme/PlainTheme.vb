' Stands in for DockPanelSuite's theme packages (ThemeVS2005 and the like), which NuGet does not
' serve for DockPanelSuite 3.1.1: without a theme whose factories all work, no DockContent can be shown.
' It keeps the library's own default factories (New DockPanel().Theme.Extender) and adds what they lack:
' a tab strip for panes, an auto-hide strip and a window for the left auto-hide side. Under Mono the library
' turns end-user docking off, so no drag shows an indicator or an outline. It draws with the colours of the
' DockPanelSkin it is given (the one the form designer builds).

Public Class PlainTheme
    Inherits ThemeBase

    Public Sub New(Optional skin As DockPanelSkin = Nothing)
        Me.Skin = IIf(skin Is Nothing, New DockPanelSkin(), skin)
        Dim Panel As New DockPanel()
        Dim Defaults As DockPanelExtender = Panel.Theme.Extender
        Extender.WindowSplitterControlFactory = Defaults.WindowSplitterControlFactory
        Extender.DockWindowFactory = Defaults.DockWindowFactory
        Extender.DockPaneSplitterControlFactory = Defaults.DockPaneSplitterControlFactory
        Extender.DockPaneCaptionFactory = Defaults.DockPaneCaptionFactory
        Extender.DockIndicatorFactory = Defaults.DockIndicatorFactory
        Extender.PaneIndicatorFactory = Defaults.PaneIndicatorFactory
        Extender.PanelIndicatorFactory = Defaults.PanelIndicatorFactory
        Extender.DockOutlineFactory = Defaults.DockOutlineFactory
        Panel.Dispose()
        Dim F As New Factories(Me)
        Extender.DockPaneStripFactory = F
        Extender.AutoHideStripFactory = F
        Extender.AutoHideWindowFactory = F
    End Sub

    ' Fills a rectangle with a skin gradient.
    Friend Shared Sub Fill(g As Graphics, r As Rectangle, grad As DockPanelGradient)
        If r.Width <= 0 OrElse r.Height <= 0 Then Return
        Dim B As New LinearGradientBrush(r, grad.StartColor, grad.EndColor, grad.LinearGradientMode)
        g.FillRectangle(B, r)
        B.Dispose()
    End Sub

    Private Class Factories
        Implements DockPanelExtender.IDockPaneStripFactory, DockPanelExtender.IAutoHideStripFactory,
            DockPanelExtender.IAutoHideWindowFactory
        Private Theme As PlainTheme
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
    End Class

    ' The tabs of a pane: documents get a tab per content, tool windows only when they share a pane.
    Private Class PaneStrip
        Inherits DockPaneStripBase
        Private Skin As DockPaneStripSkin

        Sub New(pane As DockPane, skin As DockPaneStripSkin)
            MyBase.New(pane)
            Me.Skin = skin
            SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.UserPaint Or ControlStyles.ResizeRedraw, True)
            Font = skin.TextFont
        End Sub

        Private ReadOnly Property Colours As DockPaneStripGradient
            Get
                Return IIf(Appearance = DockPane.AppearanceStyle.Document, Skin.DocumentGradient, Skin.ToolWindowGradient)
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
            Return New GraphicsPath()
        End Function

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
                Dim G As TabGradient = IIf(Active, Colours.ActiveTabGradient, Colours.InactiveTabGradient)
                Dim R As Rectangle = TabRectangle(I)
                Fill(e.Graphics, R, G)
                e.Graphics.DrawRectangle(SystemPens.ControlDark, R.X, R.Y, R.Width - 1, R.Height)
                TextRenderer.DrawText(e.Graphics, Tabs(I).Content.DockHandler.TabText, Font, R, G.TextColor,
                    TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter Or TextFormatFlags.SingleLine)
            Next
        End Sub
    End Class

    ' The window an auto-hidden pane slides out in, on the left side (the docks' only one). The library's
    ' default one leaves its panes unplaced (1x1, so it slides out empty): the active pane fills it short
    ' of the splitter, which stands on its right; the other panes wait out of sight.
    Private Class AutoHideWindow
        Inherits DockPanel.AutoHideWindowControl

        Sub New(panel As DockPanel)
            MyBase.New(panel)
        End Sub

        Protected Overrides Sub OnLayout(levent As LayoutEventArgs)
            Padding = New Padding(0, 0, 2, 0)
            m_splitter.Dock = DockStyle.Right
            Dim Shown As Rectangle = DisplayingRectangle
            Dim Hidden As New Rectangle(-Shown.Width, Shown.Y, Shown.Width, Shown.Height)
            For Each P As DockPane In Controls.OfType(Of DockPane)()
                P.Bounds = IIf(P Is ActivePane, Shown, Hidden)
            Next
            MyBase.OnLayout(levent)
        End Sub
    End Class

    ' The tabs of auto-hidden windows along the edges of the panel; the library slides a window out
    ' when its tab is clicked (or hovered).
    Private Class AutoHideStrip
        Inherits AutoHideStripBase
        Private Skin As AutoHideStripSkin
        Private Shared Sides As DockState() = {DockState.DockLeftAutoHide, DockState.DockRightAutoHide, DockState.DockTopAutoHide, DockState.DockBottomAutoHide}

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
                Dim Pos As Integer = IIf(Vertical, Strip.Top, Strip.Left) + 2
                For Each P As Pane In GetPanes(Side)
                    For Each T As Tab In P.AutoHideTabs
                        Dim L As Integer = TextRenderer.MeasureText(T.Content.DockHandler.TabText, Font).Width + 12
                        Dim R As Rectangle = IIf(Vertical, New Rectangle(Strip.Left, Pos, Strip.Width, L), New Rectangle(Pos, Strip.Top, L, Strip.Height))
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
            Dim Text As New SolidBrush(Skin.TabGradient.TextColor)
            Dim Centred As New StringFormat()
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
            Text.Dispose()
            Centred.Dispose()
        End Sub
    End Class
End Class
