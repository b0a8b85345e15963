' Replaces the standard tab strip painting with custom drawing. A themed renderer draws the tabs
' when visual styles are available and UseVisualStyles is set; otherwise a hand-drawn 3D look with
' optional gradients is used. All drawing starts in OnPaintBackground. It picks
' DrawThemedTabControl or Draw3DBorder plus Draw3DTabs, and each per-tab pass ends in
' DrawTabImage, TextRectAfterImage and DrawTabText before the focus rectangle is drawn last. The
' _Theme field is opened in CreateHandle and released in DestroyHandle and Dispose; when it is
' Nothing, the themed path falls back to the 3D drawing. Disabled pages are enforced in two
' places: WndProc drops left clicks on their tabs, and an EnabledChanged handler hooked in
' ControlAdded repaints the strip.
Imports System.ComponentModel
Imports System.Security.Permissions
Imports RALVELIX.Common
Imports RALVELIX.Win32Interop
Imports System.Drawing.Text
Imports System.Drawing.Drawing2D

Public Class RalvelixTabControl
    Inherits TabControl

    Public Sub New()

        ' UserPaint hands all drawing to this class, and AllPaintingInWmPaint routes background
        ' painting through WM_PAINT, so OnPaintBackground can do the whole job. ResizeRedraw
        ' repaints after a resize. SupportsTransparentBackColor allows the Transparent BackColor
        ' that OnPaintBackground checks before clearing.
        SetStyle(ControlStyles.SupportsTransparentBackColor Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.DoubleBuffer Or _
            ControlStyles.ResizeRedraw Or _
            ControlStyles.UserPaint, True)
    End Sub

#Region "Define Variables"
    ''' <summary>
    ''' Read once when the instance is created; DrawTabText uses it to show or hide the underline
    ''' under the mnemonic character that follows an ampersand.
    ''' </summary>
    Private _HotKey As Boolean = Win32.IsMnemonicVisible()
    ''' <summary>
    ''' Fill color for a hovered, enabled, unselected tab in the 3D path when HotTrack is on.
    ''' </summary>
    Private _HotColor As Color = SystemColors.Highlight
    ''' <summary>
    ''' Color.Empty means "not set": TabColor then falls back to BackColor, and Draw3DTabs falls
    ''' back to each page's own BackColor.
    ''' </summary>
    Private _TabColor As Color = Color.Empty
    ''' <summary>
    ''' Color.Empty means "not set", so SelectedTabColor falls back to TabColor.
    ''' </summary>
    Private _SelectedTabColor As Color = Color.Empty
    Private _UseVisualStyles As Boolean = True
    ''' <summary>
    ''' Nothing whenever there is no handle or visual styles were off at handle creation;
    ''' DrawThemedTabControl then uses the 3D drawing instead.
    ''' </summary>
    Private _Theme As ThemeData
    ''' <summary>
    ''' Gates the hover highlight on unselected tabs in the themed path only; the 3D path ignores
    ''' it.
    ''' </summary>
    Private _CanHilite As Boolean = True
#End Region

#Region "Public Properties"
    <Browsable(False)> _
    Public ReadOnly Property HoverTab() As TabPage
        Get
            ' Recomputed on every read by hit-testing the current cursor position in client
            ' coordinates. It returns Nothing when the cursor is not over a tab.
            Return TestTab(PointToClient(MousePosition))
        End Get
    End Property

    <Category("Appearance")> _
    <Description("The color of unselected tabs. If left at default, the tab will take on the color of it's associated tabpage.")> _
    Public Property TabColor() As Color
        Get
            ' The fallback chain is SelectedTabColor, then TabColor, then BackColor. With both
            ' fields Empty and BackColor White, both properties return White.
            If _TabColor.Equals(Color.Empty) Then
                Return BackColor
            End If

            Return _TabColor
        End Get
        Set(ByVal Value As Color)
            _TabColor = Value
            ' Repaints so the new color appears at once.
            Invalidate()
        End Set
    End Property

    <Category("Appearance")> _
    <Description("The color of selected tabs. If left at default, the tab will take on the color of it's associated tabpage.")> _
    Public Property SelectedTabColor() As Color
        Get
            If _SelectedTabColor.Equals(Color.Empty) Then
                Return TabColor
            End If

            Return _SelectedTabColor
        End Get
        Set(ByVal Value As Color)
            _SelectedTabColor = Value
            Invalidate()
        End Set
    End Property

    <Category("Appearance")> _
   <Description("Enables/disables Visual Styles support when Appearance set to Normal.")> _
   <DefaultValue(True)> _
    Public Property UseVisualStyles() As Boolean
        Get
            Return _UseVisualStyles
        End Get
        Set(ByVal Value As Boolean)
            ' No Invalidate here, so a change shows on the next repaint.
            _UseVisualStyles = Value
        End Set
    End Property
    ''' <summary>
    ''' Builds the page area, border included, from the selected page (or the first page). It
    ''' reaches the control edges on three sides and extends 2 px past the page toward the tab
    ''' strip. Example for Top: page at Y=24 in a 200x150 control gives bottom=22 and the result
    ''' (0,22,200,128).
    ''' </summary>
    Private ReadOnly Property TabPageBounds() As Rectangle
        Get

            ' With no pages the whole client area counts as the page area.
            If TabCount <= 0 Then
                Return New Rectangle(0, 0, Width, Height)
            Else
                Dim rc As New Rectangle()

                ' Nothing selected, so the first page's position stands in for the page area.
                If SelectedTab Is Nothing OrElse SelectedIndex = -1 Then
                    rc = New Rectangle(TabPages(0).Location, TabPages(0).Size)
                Else
                    rc = New Rectangle(SelectedTab.Location, SelectedTab.Size)
                End If

                If Alignment = TabAlignment.Top Then
                    Dim bottom As Integer = rc.Top - 2
                    Return New Rectangle(0, bottom, Width, Height - bottom)
                ElseIf Alignment = TabAlignment.Bottom Then
                    Return New Rectangle(0, 0, Width, rc.Bottom + 2)
                ElseIf Alignment = TabAlignment.Left Then
                    Return New Rectangle(rc.Left - 2, 0, Width - rc.Left + 2, Height)
                Else
                    ' For Right, a 200-wide control with a page ending at X=170 gives
                    ' rightDelta=28, so the area is 172 wide and stops 2 px past the page.
                    Dim rightDelta As Integer = Width - rc.Right - 2
                    Return New Rectangle(0, 0, Width - rightDelta, Height)
                End If
            End If
        End Get
    End Property
#End Region

#Region "Drawing methods"
    ''' <summary> 
    ''' Draws the border of the tab page area in 3D. 
    ''' </summary> 
    ''' <param name="graphics">The Graphics object to draw to.</param> 
    Protected Overridable Sub Draw3DBorder(ByVal graphics As Graphics)
        ' Fills the page area, then draws a two-pixel raised border. The outer line is lighter on
        ' the top and left and darker on the right and bottom; the inner line uses milder shades
        ' of the same colors.
        Dim rc As Rectangle = TabPageBounds
        Dim p As New Pen(Color.Empty)
        Dim pageColor As Color = BackColor

        ' The border takes its shades from the selected page's BackColor, or the control's
        ' BackColor when nothing is selected.
        If TabCount > 0 Then
            If SelectedIndex = -1 Then
                pageColor = BackColor
            Else
                pageColor = SelectedTab.BackColor
            End If
        End If

        ' Fill the page area. 
        rc.Inflate(1, 1)
        ' The fill covers the rectangle inflated by one pixel so no gap is left around the border
        ' lines.
        Dim backBrush As Brush = New SolidBrush(pageColor)
        graphics.FillRectangle(backBrush, rc)
        backBrush.Dispose()
        rc.Inflate(-1, -1)

        ' Exclude the selected tab from the border. 
        Dim oldClip As Region = graphics.Clip
        ' Clipping out the selected tab keeps the border from cutting across it, so the selected
        ' tab visually joins the page.
        If SelectedIndex >= 0 Then
            Dim rectTab As Rectangle = GetTabRect(SelectedIndex)
            ' TabAlignment orders Top, Bottom, Left, Right from 0, so "<= Bottom" means a
            ' horizontal strip. The tab is stretched 4 px across the strip so the excluded area
            ' reaches through both border lines.
            If Alignment <= TabAlignment.Bottom Then
                rectTab.Inflate(0, 4)
            Else
                rectTab.Inflate(4, 0)
            End If

            Dim rectClip As Rectangle = rc
            rectClip.Inflate(1, 1)
            Dim clipRegion As New Region(rectClip)
            ' Xor removes the overlap between the tab and the page rectangle from the clip region.
            clipRegion.Xor(rectTab)
            graphics.Clip = clipRegion
            clipRegion.Dispose()
        End If

        ' Outer border. 
        p.Color = ControlPaint.LightLight(pageColor)
        graphics.DrawLines(p, New Point() {New Point(rc.Left, rc.Bottom - 1), New Point(rc.Left, rc.Top), New Point(rc.Right - 1, rc.Top)})

        p.Color = ControlPaint.DarkDark(pageColor)
        graphics.DrawLines(p, New Point() {New Point(rc.Right - 1, rc.Top), New Point(rc.Right - 1, rc.Bottom - 1), New Point(rc.Left, rc.Bottom - 1)})

        ' Inner border. 
        rc.Inflate(-1, -1)
        p.Color = ControlPaint.Light(pageColor)
        graphics.DrawLines(p, New Point() {New Point(rc.Left, rc.Bottom - 1), New Point(rc.Left, rc.Top), New Point(rc.Right - 1, rc.Top)})

        p.Color = ControlPaint.Dark(pageColor)
        graphics.DrawLines(p, New Point() {New Point(rc.Right - 1, rc.Top), New Point(rc.Right - 1, rc.Bottom - 1), New Point(rc.Left, rc.Bottom - 1)})

        ' Graphics.Clip returns a copy, so the saved region is restored and then disposed here.
        graphics.Clip = oldClip
        oldClip.Dispose()
        p.Dispose()
    End Sub    'Draw3DBorder

    Protected Overridable Sub Draw3DTabs(ByVal graphics As Graphics)
        ' Flat tabs: the gradient's two ends get the same color.
        Draw3DTabs(graphics, False)
    End Sub    'Draw3dTabs

    ''' <summary> 
    ''' Draws the tabs of the control in 3D. 
    ''' </summary> 
    ''' <param name="graphics">The Graphics object to draw to.</param> 
    ''' <param name="bevel">True for beveled look on tabs.</param> 
    Protected Overridable Sub Draw3DTabs(ByVal graphics As Graphics, ByVal bevel As Boolean)

        ' Nothing to draw without pages; returning here also avoids disposing a brush that was
        ' never created.
        If TabCount = 0 Then
            Return
        End If

        Dim tabGP As New GraphicsPath()
        Dim tabBrush As LinearGradientBrush = Nothing
        Dim colors As Color() = New Color(1) {}
        Dim angle As Single = 90.0F
        Dim blend As New Blend(3)
        Dim p As New Pen(Color.Empty)
        ' The gradient angle follows the strip side, so the gradient runs across the tab from the
        ' strip edge toward the page: 90 for Top, 270 for Bottom, 0 for Left, 180 for Right.
        Select Case Alignment
            Case TabAlignment.Bottom
                angle = 270.0F
                Exit Select
            Case TabAlignment.Left
                angle = 0.0F
                Exit Select
            Case TabAlignment.Right
                angle = 180.0F
                Exit Select
            Case Else
                angle = 90.0F
                Exit Select
        End Select
        ' Shortens the light leading edge of a tab by this many pixels at the page side. The
        ' selected tab uses 2 so it blends into the page; other tabs use 1.
        Dim selectLine As Integer = 1

        For i As Integer = 0 To TabCount - 1
            ' Get the current tab rectangle. 
            Dim rectTab As Rectangle = GetTabRect(i)
            Dim page As TabPage = TabPages(i)
            If Alignment = TabAlignment.Top Or Alignment = TabAlignment.Bottom Then
                ' Clamps a tab wider than the control (for example a single very long caption) so
                ' its right edge lines stay visible.
                If rectTab.Width > Width Then
                    rectTab.Width = Width - 2
                End If
            ElseIf rectTab.Height > Height Then
                rectTab.Height = Height - 2
            End If

            ' If the tab is selected, enlarge it. 
            If page Is SelectedTab Then
                ' The selected tab grows 2 px on each side across the strip. When it touches the
                ' leading edge (within 2 px), it also extends 2 px toward that edge.
                If Alignment = TabAlignment.Top OrElse Alignment = TabAlignment.Bottom Then
                    rectTab.Inflate(0, 2)
                    If rectTab.Left <= 2 Then
                        rectTab.Width = rectTab.Width + 2
                        rectTab.X = rectTab.X - 2
                    End If

                Else
                    rectTab.Inflate(2, 0)
                    If rectTab.Top <= 2 Then
                        rectTab.Height = rectTab.Height + 2
                        rectTab.Y = rectTab.Y - 2
                    End If
                End If
            End If

            ' Create the background brush. 
            Dim rectBack As Rectangle = rectTab
            If page Is HoverTab AndAlso page.Enabled AndAlso HotTrack AndAlso (page IsNot SelectedTab) Then
                colors(1) = _HotColor
            End If
            If Alignment = TabAlignment.Top Or Alignment = TabAlignment.Bottom Then
                rectBack.Inflate(-1, 0)
            Else
                rectBack.Inflate(0, -1)
            End If
            ' The brush rectangle is one pixel larger than the tab, so the gradient fully spans
            ' the fill rectangle, which is narrower.
            Dim rectTabs As Rectangle = rectTab
            rectTabs.Inflate(1, 1)

            ' Each tab needs its own brush rectangle, so the previous tab's brush is disposed
            ' before a new one is made.
            If (tabBrush IsNot Nothing) Then
                tabBrush.Dispose()
            End If

            tabBrush = New LinearGradientBrush(rectTabs, Color.Empty, Color.Empty, angle, True)

            ' Fill the tab background. 
            If page Is SelectedTab Then
                selectLine = 2
            Else
                selectLine = 1
            End If
            ' Color priority is hover (outside the designer only), then an explicit
            ' SelectedTabColor, then an explicit TabColor, then the page's BackColor. Testing the
            ' private fields rather than the properties is why an unset color falls back to the
            ' page instead of the control BackColor.
            If page Is HoverTab AndAlso page IsNot SelectedTab AndAlso page.Enabled AndAlso HotTrack AndAlso Not DesignMode Then
                colors(1) = _HotColor
            ElseIf page Is SelectedTab AndAlso Not _SelectedTabColor.Equals(Color.Empty) Then
                colors(1) = SelectedTabColor
            ElseIf Not _TabColor.Equals(Color.Empty) Then
                colors(1) = TabColor
            Else
                colors(1) = page.BackColor
            End If

            If bevel Then
                ' "Mod 2 = 1" picks Bottom and Right. Those tabs start from a 90% darker shade;
                ' Top and Left start from a 90% lighter shade. For base (200,100,0), darkening
                ' gives (20,10,0) and lightening gives (250,240,230).
                If ((CInt(Alignment) Mod 2) = 1) Then
                    colors(0) = DarkenColor(colors(1), 90)
                    blend.Factors = New Single() {0, 0.8F, 1, 1}
                    blend.Positions = New Single() {0, 0.4F, 0.8F, 1}
                Else
                    colors(0) = LightenColor(colors(1), 90)
                    blend.Factors = New Single() {0, 0.2F, 1, 1}
                    blend.Positions = New Single() {0, 0.2F, 0.6F, 1}
                End If

                tabBrush.Blend = blend
            Else
                ' No bevel: both ends are equal, so the fill is solid.
                colors(0) = colors(1)
            End If

            tabBrush.LinearColors = colors
            graphics.FillRectangle(tabBrush, rectBack)

            ' lines...
            If Alignment = TabAlignment.Top Then

                ' Top tab outline: light left edge and top with a 2 px chamfer at the top-left,
                ' dark right edge. The left line stops selectLine pixels above the bottom.
                p.Color = ControlPaint.LightLight(colors(1))
                graphics.DrawLine(p, rectTab.Left, rectTab.Bottom - selectLine, rectTab.Left, rectTab.Top + 2)
                graphics.DrawLine(p, rectTab.Left, rectTab.Top + 2, rectTab.Left + 2, rectTab.Top)
                graphics.DrawLine(p, rectTab.Left + 2, rectTab.Top, rectTab.Right - 3, rectTab.Top)

                p.Color = ControlPaint.Light(colors(1))
                graphics.DrawLine(p, rectTab.Left + 1, rectTab.Bottom - 1, rectTab.Left + 1, rectTab.Top + 2)
                graphics.DrawLine(p, rectTab.Left + 2, rectTab.Top + 1, rectTab.Right - 3, rectTab.Top + 1)

                p.Color = ControlPaint.Dark(colors(1))
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Top + 2, rectTab.Right - 2, rectTab.Bottom - 1)

                p.Color = ControlPaint.DarkDark(colors(1))
                graphics.DrawLine(p, rectTab.Right - 1, rectTab.Top + 2, rectTab.Right - 1, rectTab.Bottom - 1)
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Top + 1, rectTab.Right - 1, rectTab.Top + 2)

            ElseIf Alignment = TabAlignment.Bottom Then

                ' Bottom tab outline: light left edge starting selectLine-1 below the top, dark
                ' bottom and right edges with a chamfered bottom-right corner.
                p.Color = ControlPaint.LightLight(colors(1))
                graphics.DrawLine(p, rectTab.Left, rectTab.Top + selectLine - 1, rectTab.Left, rectTab.Bottom - 3)
                graphics.DrawLine(p, rectTab.Left + 1, rectTab.Bottom - 3, rectTab.Left + 2, rectTab.Bottom - 1)

                p.Color = ControlPaint.Light(colors(1))
                graphics.DrawLine(p, rectTab.Left + 1, rectTab.Top, rectTab.Left + 1, rectTab.Bottom - 3)

                p.Color = ControlPaint.Dark(colors(1))
                graphics.DrawLine(p, rectTab.Left + 2, rectTab.Bottom - 2, rectTab.Right - 3, rectTab.Bottom - 2)
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Top, rectTab.Right - 2, rectTab.Bottom - 3)

                p.Color = ControlPaint.DarkDark(colors(1))
                graphics.DrawLine(p, rectTab.Left + 3, rectTab.Bottom - 1, rectTab.Right - 3, rectTab.Bottom - 1)
                graphics.DrawLine(p, rectTab.Right - 1, rectTab.Top, rectTab.Right - 1, rectTab.Bottom - 3)
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Bottom - 2, rectTab.Right - 1, rectTab.Bottom - 3)

            ElseIf Alignment = TabAlignment.Left Then

                ' Left tab outline: light top and left edges, dark bottom. The top line starts
                ' selectLine pixels left of the page side.
                p.Color = ControlPaint.LightLight(colors(1))
                graphics.DrawLine(p, rectTab.Right - selectLine, rectTab.Top, rectTab.Left + 2, rectTab.Top)
                graphics.DrawLine(p, rectTab.Left, rectTab.Top + 2, rectTab.Left + 2, rectTab.Top)
                graphics.DrawLine(p, rectTab.Left, rectTab.Top + 2, rectTab.Left, rectTab.Bottom - 3)

                p.Color = ControlPaint.Light(colors(1))
                graphics.DrawLine(p, rectTab.Right - 1, rectTab.Top + 1, rectTab.Left + 2, rectTab.Top + 1)
                graphics.DrawLine(p, rectTab.Left + 1, rectTab.Top + 2, rectTab.Left + 1, rectTab.Bottom - 3)

                p.Color = ControlPaint.Dark(colors(1))
                graphics.DrawLine(p, rectTab.Left + 1, rectTab.Bottom - 2, rectTab.Right - 1, rectTab.Bottom - 2)

                p.Color = ControlPaint.DarkDark(colors(1))
                graphics.DrawLine(p, rectTab.Left + 2, rectTab.Bottom - 1, rectTab.Right - 1, rectTab.Bottom - 1)

            Else

                ' Right tab outline: light top, dark right and bottom edges. The bottom line ends
                ' selectLine-1 pixels from the page side.
                p.Color = ControlPaint.LightLight(colors(1))
                graphics.DrawLine(p, rectTab.Left, rectTab.Top, rectTab.Right - 3, rectTab.Top)

                p.Color = ControlPaint.Light(colors(1))
                graphics.DrawLine(p, rectTab.Left, rectTab.Top + 1, rectTab.Right - 2, rectTab.Top + 1)

                p.Color = ControlPaint.Dark(colors(1))
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Top + 2, rectTab.Right - 2, rectTab.Bottom - 3)
                graphics.DrawLine(p, rectTab.Right - 3, rectTab.Bottom - 2, rectTab.Left, rectTab.Bottom - 2)

                p.Color = ControlPaint.DarkDark(colors(1))
                graphics.DrawLine(p, rectTab.Right - 1, rectTab.Top + 2, rectTab.Right - 1, rectTab.Bottom - 3)
                graphics.DrawLine(p, rectTab.Right - 2, rectTab.Bottom - 2, rectTab.Right - 3, rectTab.Bottom - 1)
                graphics.DrawLine(p, rectTab.Right - 3, rectTab.Bottom - 1, rectTab.Left + selectLine - 1, rectTab.Bottom - 1)
            End If

            ' Get the current tab rectangle. 
            rectTab = GetTabRect(i)

            ' Draw the image. 
            If DrawTabImage(graphics, i, rectTab) Then
                ' Text space shrinks only when an image was actually drawn.
                rectTab = TextRectAfterImage(rectTab)
            End If

            DrawTabText(graphics, i, rectTab)
        Next

        tabGP.Dispose()
        tabBrush.Dispose()
        p.Dispose()
    End Sub    'Draw3DTabs

    ''' <summary>
    ''' Moves each channel toward 255 by percent of its remaining distance and keeps alpha. Percent
    ''' must be 1 to 100; anything else throws. With percent 90, R=200 becomes 200+55*0.9=249.5,
    ''' which rounds to 250.
    ''' </summary>
    Private Shared Function LightenColor(ByVal color As Color, ByVal percent As Integer) As Color
        If percent < 1 OrElse percent > 100 Then
            Throw New ArgumentOutOfRangeException("percent")
        End If

        Dim r As Integer = CInt(Math.Round(Math.Min(color.R + (255 - color.R) * percent / 100.0, 255)))
        Dim g As Integer = CInt(Math.Round(Math.Min(color.G + (255 - color.G) * percent / 100.0, 255)))
        Dim b As Integer = CInt(Math.Round(Math.Min(color.B + (255 - color.B) * percent / 100.0, 255)))
        Return Color.FromArgb(color.A, r, g, b)
    End Function

    ''' <summary>
    ''' Scales each channel by (100-percent)/100 and keeps alpha. Percent 90 turns R=200 into 20.
    ''' Percent outside 1 to 100 throws.
    ''' </summary>
    Private Shared Function DarkenColor(ByVal color As Color, ByVal percent As Integer) As Color
        If percent < 1 OrElse percent > 100 Then
            Throw New ArgumentOutOfRangeException("percent")
        End If

        Dim r As Integer = CInt(Math.Round(Math.Max(color.R * (100 - percent) / 100.0, 0)))
        Dim g As Integer = CInt(Math.Round(Math.Max(color.G * (100 - percent) / 100.0, 0)))
        Dim b As Integer = CInt(Math.Round(Math.Max(color.B * (100 - percent) / 100.0, 0)))
        Return Color.FromArgb(color.A, r, g, b)
    End Function

    Protected Overridable Sub DrawFocusRectangle(ByVal graphics As Graphics)


        ' Draw focus rectangle. 
        If SelectedIndex <> -1 AndAlso Focused AndAlso ShowFocusCues Then
            Dim rect As Rectangle = GetTabRect(SelectedIndex)

            ' Button appearances get one pixel less in each direction before the alignment insets
            ' are applied.
            If Appearance = TabAppearance.Buttons OrElse Appearance = TabAppearance.FlatButtons Then
                rect.Width = rect.Width - (1)
                rect.Height = rect.Height - (1)
            End If

            Select Case Alignment
                Case TabAlignment.Top
                    ' Top: insets of 3 px on the left and top, 4 px on the right and 1 px at the
                    ' page side. Tab (10,2,80,20) becomes (13,5,73,16).
                    rect.Offset(3, 3)
                    rect.Width = rect.Width - (7)
                    rect.Height = rect.Height - (4)
                    Exit Select
                Case TabAlignment.Bottom
                    rect.Offset(3, 0)
                    rect.Width = rect.Width - (7)
                    rect.Height = rect.Height - (3)
                    Exit Select
                Case TabAlignment.Left
                    rect.Offset(3, 3)
                    rect.Width = rect.Width - (4)
                    rect.Height = rect.Height - (7)
                    Exit Select
                Case TabAlignment.Right
                    rect.Offset(0, 3)
                    rect.Width = rect.Width - (3)
                    rect.Height = rect.Height - (7)
                    Exit Select
            End Select

            ControlPaint.DrawFocusRectangle(graphics, rect)
        End If
    End Sub

    ''' <summary>
    ''' Without an open theme, the 3D drawing is used.
    ''' </summary>
    Private Sub DrawThemedTabControl(ByVal graphics As Graphics)
        If _Theme Is Nothing Then
            Draw3DBorder(graphics)
            Draw3DTabs(graphics)
            Return
        End If

        Dim r As New Rectangle(Point.Empty, Size)
        ' Parent background first, so transparent parts of the themed pieces show what is behind
        ' the control.
        _Theme.DrawThemeParentBackground(Handle, graphics, r)

        r = TabPageBounds
        ' The bitmap is kept at least 1x1 because Bitmap rejects zero sizes. It is 2 px larger
        ' than the page area while the theme paints 4 px larger, so the pane's right and bottom
        ' edges extend past the bitmap before DrawImage fits it into TabPageBounds.
        Using tabImage As New Bitmap(Math.Max(TabPageBounds.Width + 2, 1), Math.Max(TabPageBounds.Height + 2, 1))
            Dim rGrow As New Rectangle(0, 0, TabPageBounds.Width + 4, TabPageBounds.Height + 4)
            Using gr As Graphics = Graphics.FromImage(tabImage)
                _Theme.DrawThemeBackground(gr, 9, 1, rGrow)
            End Using
            graphics.DrawImage(tabImage, TabPageBounds)
        End Using

        If TabCount > 0 Then
            ' Unselected tabs are painted first so the enlarged selected tab, painted afterwards,
            ' overlaps its neighbors.
            For index As Integer = 0 To TabCount - 1
                If index <> SelectedIndex Then
                    Dim r1 As Rectangle = GetTabRect(index)
                    Dim tabImage As Bitmap
                    ' The theme draws tabs as top-side tabs, so vertical strips get a bitmap with
                    ' width and height swapped, which is then rotated into place.
                    If Alignment <= TabAlignment.Bottom Then
                        tabImage = New Bitmap(r1.Width, r1.Height)
                    Else
                        tabImage = New Bitmap(r1.Height, r1.Width)
                    End If
                    Using tabImage
                        Using gr As Graphics = Graphics.FromImage(tabImage)
                            r = New Rectangle(Point.Empty, tabImage.Size)
                            ' Hover, disabled and normal tabs each get their own state number from
                            ' the theme part used for unselected tabs.
                            If HoverTab Is TabPages(index) AndAlso HotTrack AndAlso TabPages(index).Enabled AndAlso Not DesignMode AndAlso _CanHilite Then
                                _Theme.DrawThemeBackground(gr, 2, 2, r)
                            ElseIf Not TabPages(index).Enabled Then
                                _Theme.DrawThemeBackground(gr, 2, 4, r)
                            Else
                                _Theme.DrawThemeBackground(gr, 2, 1, r)
                            End If
                        End Using

                        If Alignment = TabAlignment.Bottom Then
                            ' Rotate180FlipX amounts to a vertical flip, turning a top-style tab
                            ' into a bottom-style one.
                            tabImage.RotateFlip(RotateFlipType.Rotate180FlipX)
                        ElseIf Alignment = TabAlignment.Left Then
                            tabImage.RotateFlip(RotateFlipType.Rotate90FlipX)
                        ElseIf Alignment = TabAlignment.Right Then
                            tabImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
                        End If
                        graphics.DrawImage(tabImage, r1.Location)

                    End Using
                    ' Image and text go on the screen rectangle after the themed tab bitmap is
                    ' drawn.
                    If DrawTabImage(graphics, index, r1) Then
                        r1 = TextRectAfterImage(r1)
                    End If
                    DrawTabText(graphics, index, r1)
                End If
            Next
        End If

        If SelectedIndex <> -1 Then
            Dim r1 As Rectangle = GetTabRect(SelectedIndex)
            ' The selected tab is drawn 2 px larger on every side and shrunk back before its image
            ' and text are placed.
            r1.Inflate(2, 2)
            Dim tabImage As Bitmap
            If Alignment <= TabAlignment.Bottom Then
                tabImage = New Bitmap(r1.Width, r1.Height)
            Else
                tabImage = New Bitmap(r1.Height, r1.Width)
            End If

            Using tabImage
                Using gr As Graphics = Graphics.FromImage(tabImage)
                    r = New Rectangle(Point.Empty, tabImage.Size)
                    ' The theme part for the selected tab depends on where it sits: within 3 px of
                    ' the leading edge, within 2 px of the far edge, or in between.
                    If (r1.Left <= 3 AndAlso Alignment <= TabAlignment.Bottom) OrElse (r1.Top <= 3 AndAlso Alignment >= TabAlignment.Left) Then
                        _Theme.DrawThemeBackground(gr, 6, 3, r)
                    ElseIf (r1.Right >= Width - 2 AndAlso Alignment <= TabAlignment.Bottom) OrElse (r1.Bottom >= Height - 2 AndAlso Alignment >= TabAlignment.Left) Then
                        _Theme.DrawThemeBackground(gr, 7, 3, r)
                    Else
                        _Theme.DrawThemeBackground(gr, 5, 3, r)
                    End If
                End Using

                If Alignment = TabAlignment.Bottom Then
                    tabImage.RotateFlip(RotateFlipType.Rotate180FlipX)
                ElseIf Alignment = TabAlignment.Left Then
                    tabImage.RotateFlip(RotateFlipType.Rotate90FlipX)
                ElseIf Alignment = TabAlignment.Right Then
                    tabImage.RotateFlip(RotateFlipType.Rotate90FlipNone)
                End If
                graphics.DrawImage(tabImage, r1.Location)

            End Using
            r1.Inflate(-2, -2)
            If DrawTabImage(graphics, SelectedIndex, r1) Then
                r1 = TextRectAfterImage(r1)
            End If
            DrawTabText(graphics, SelectedIndex, r1)
        End If
    End Sub

    ''' <summary>
    ''' Removes the image's extent along the strip from the text area, matching where DrawTabImage
    ''' placed it. Only called after DrawTabImage returned True, so ImageList is set. With 16 px
    ''' images on a Top tab, (10,2,80,20) becomes (26,2,64,20).
    ''' </summary>
    Private Function TextRectAfterImage(ByVal tabRect As Rectangle) As Rectangle
        If Alignment <= TabAlignment.Bottom Then
            tabRect.Width = tabRect.Width - ImageList.ImageSize.Width
            tabRect.Offset(ImageList.ImageSize.Width, 0)
        ElseIf Alignment = TabAlignment.Left Then
            ' Left tabs carry the image at the bottom, so only the height shrinks and the text
            ' keeps the top.
            tabRect.Height = tabRect.Height - ImageList.ImageSize.Height
        Else
            tabRect.Height = tabRect.Height - ImageList.ImageSize.Height
            ' Right tabs carry the image at the top, so the text moves down past it.
            tabRect.Offset(0, ImageList.ImageSize.Height)
        End If
        Return tabRect
    End Function

    Protected Overridable Function DrawTabImage(ByVal graphics As Graphics, ByVal index As Integer, ByVal tabRect As Rectangle) As Boolean
        ' Returns False, drawing nothing, when the tab is degenerate, there is no ImageList, or
        ' the page's ImageIndex is -1 or past the end of the list.
        If tabRect.Width <= 1 OrElse tabRect.Height <= 1 Then
            Return False
        End If

        If ImageList Is Nothing OrElse TabPages(index).ImageIndex = -1 OrElse ImageList.Images.Count - 1 < TabPages(index).ImageIndex Then
            Return False
        End If

        Dim tabImage As Image = ImageList.Images(TabPages(index).ImageIndex)
        ' Padding.X serves as the image's offset from the tab's leading edge.
        Dim pt As Point = Padding
        Dim adjust As Integer = (pt.X)

        If Alignment <= TabAlignment.Bottom Then
            ' Horizontal strips center the image vertically. Tab (10,2,80,20) with Padding.X 6 and
            ' a 16 px image gives (16,4).
            pt = New Point(tabRect.X + adjust, CInt(tabRect.Y + (tabRect.Height / 2) - (tabImage.Height / 2)))

        ElseIf Alignment = TabAlignment.Right Then

            pt = New Point(CInt(tabRect.X + tabRect.Width / 2 - tabImage.Width / 2), tabRect.Top + adjust)

        Else

            ' Left tabs place the image near the bottom, offset by Padding.X from the bottom edge.
            pt = New Point(CInt(tabRect.X + tabRect.Width / 2 - tabImage.Width / 2), tabRect.Bottom - tabImage.Height - adjust)

        End If

        graphics.SmoothingMode = SmoothingMode.AntiAlias

        Dim imgIdx As Integer = TabPages(index).ImageIndex

        If TabPages(index).Enabled Then
            ManagedImageRenderer.DrawImageFromList(ImageList, imgIdx, graphics, pt)
        Else
            Dim disabledBackColor As Color
            ' The disabled image is rendered against TabColor when one is set or visual styles are
            ' in use (TabColor then yields BackColor); otherwise against the page's own BackColor.
            If Not (_TabColor.Equals(Color.Empty)) OrElse (VisualStylesEnabled() AndAlso UseVisualStyles) Then
                disabledBackColor = TabColor
            Else
                disabledBackColor = TabPages(index).BackColor
            End If
            ManagedImageRenderer.DrawImageFromList(ImageList, imgIdx, graphics, pt, True, disabledBackColor)
        End If
        Return True
    End Function

    Protected Overridable Sub DrawTabText(ByVal graphics As Graphics, ByVal index As Integer, ByVal tabRect As Rectangle)
        Dim tab As TabPage = TabPages(index)

        Dim tabFont As Font = tab.Font
        ' The container isolates the rotation used for vertical text from later drawing on the
        ' same Graphics.
        Dim gContainer As GraphicsContainer = graphics.BeginContainer()

        ' Draw text. 
        If tabRect.Width > 1 AndAlso tabRect.Height > 1 Then
            ' Text stays on one line, centered both ways, and is trimmed with an ellipsis at a
            ' word boundary when too long.
            Dim stringFormat As New StringFormat(StringFormatFlags.NoWrap)
            stringFormat.Alignment = StringAlignment.Center
            stringFormat.LineAlignment = StringAlignment.Center
            stringFormat.Trimming = StringTrimming.EllipsisWord

            If _HotKey Then
                stringFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Show
            Else
                stringFormat.HotkeyPrefix = Drawing.Text.HotkeyPrefix.Hide
            End If

            Dim textBrush As New SolidBrush(tab.ForeColor)

            If Alignment = TabAlignment.Left OrElse Alignment = TabAlignment.Right Then

                Dim angle As Single
                ' Left tabs read bottom-to-top (270 degrees), Right tabs top-to-bottom (90
                ' degrees).
                If Alignment = TabAlignment.Left Then
                    angle = 270
                Else
                    angle = 90
                End If

                Dim cpt As New PointF(CSng(tabRect.Left + (tabRect.Width / 2)), CSng(tabRect.Top + (tabRect.Height / 2)))
                graphics.TranslateTransform(cpt.X, cpt.Y)
                graphics.RotateTransform(angle)
                ' After moving the origin to the tab center and rotating, the text box is rebuilt
                ' centered on the origin with width and height swapped. Tab (2,10,20,80) gives
                ' center (12,50) and box (-40,-10,80,20).
                tabRect = New Rectangle(CInt(-(tabRect.Height / 2)), CInt(-(tabRect.Width / 2)), tabRect.Height, tabRect.Width)

            End If

            If tab.Enabled Then
                graphics.DrawString(tab.Text, tabFont, textBrush, tabRect, stringFormat)
            Else
                Dim disabledBackColor As Color
                ' Same background choice as for disabled images, so embossed text matches its tab.
                If Not (_TabColor.Equals(Color.Empty)) OrElse (VisualStylesEnabled() AndAlso UseVisualStyles) Then
                    disabledBackColor = TabColor
                Else
                    disabledBackColor = tab.BackColor
                End If

                ControlPaint.DrawStringDisabled(graphics, tab.Text, tabFont, disabledBackColor, tabRect, stringFormat)
            End If
            textBrush.Dispose()
            stringFormat.Dispose()

            graphics.ResetTransform()
        End If
        graphics.EndContainer(gContainer)
    End Sub

#End Region


#Region "Enable/Disable TabPage"

    Public Sub DisablePage(ByVal index As Integer)
        ' A bad index is rejected by the TabPages indexer.
        DisablePage(TabPages(index))
    End Sub

    Public Sub DisablePage(ByVal tabPage As TabPage)

        If tabPage Is Nothing Then
            ' A null page is reported through the shared helper before the membership check.
            ExceptionHelper.ThrowNullObjectArgumentNullException("tabPage", GetType(TabPage))
        End If


        ' Only pages owned by this control may be changed.
        If Not (TabPages.Contains(tabPage)) Then
            Throw New ArgumentException("tabPage is not a in the TabPages collection.", "tabPage")
        End If

        ' Changing Enabled raises EnabledChanged, which the handler hooked in ControlAdded turns
        ' into a repaint.
        tabPage.Enabled = False
    End Sub

    Public Sub EnablePage(ByVal index As Integer)
        ' A bad index is rejected by the TabPages indexer.
        EnablePage(TabPages(index))
    End Sub

    Public Sub EnablePage(ByVal tabPage As TabPage)

        If tabPage Is Nothing Then
            ExceptionHelper.ThrowNullObjectArgumentNullException("tabPage", GetType(TabPage))
        End If


        If Not (TabPages.Contains(tabPage)) Then
            Throw New ArgumentException("tabPage is not a in the TabPages collection.", "tabPage")
        End If

        ' Raises EnabledChanged, so the tab repaints in its enabled look.
        tabPage.Enabled = True
    End Sub
#End Region


#Region "Creation/Dispose Theme"
    Protected Overrides Sub CreateHandle()
        ' The base call comes first because the theme is opened against the new window handle.
        MyBase.CreateHandle()
        If _Theme Is Nothing AndAlso VisualStylesEnabled() Then
            _Theme = New ThemeData(Handle, "TAB")
        End If
    End Sub

    <UIPermission(SecurityAction.LinkDemand, Window:=UIPermissionWindow.AllWindows)> _
    Protected Overrides Sub DestroyHandle()
        ' Closing and clearing the theme lets a later CreateHandle open a fresh one for the new
        ' handle.
        MyBase.DestroyHandle()
        If VisualStylesEnabled() AndAlso _Theme IsNot Nothing Then
            _Theme.Close()
            _Theme = Nothing
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Also releases a theme still open if the handle was not destroyed first.
        MyBase.Dispose(disposing)
        If _Theme IsNot Nothing Then
            _Theme.Dispose()
        End If
    End Sub

#End Region

#Region "OnPaint Handling"

    Protected Overrides Sub OnPaintBackground(ByVal pevent As PaintEventArgs)

        ' The base call paints the parent background where transparency applies.
        MyBase.OnPaintBackground(pevent)

        ' Draw control background. 
        If Not (BackColor.Equals(Color.Transparent)) Then
            ' Clearing is skipped for a Transparent BackColor so the parent background stays
            ' visible.
            pevent.Graphics.Clear(BackColor)
        End If

        'MSDN : If a manifest is present for the application, themed controls will use the latest system visual style. 

        If UseVisualStyles AndAlso VisualStylesEnabled() Then
            ' Themed drawing requires both the control setting and system-wide visual styles.
            DrawThemedTabControl(pevent.Graphics)
        Else
            ' Draw tabcontrol in 3D style. 
            Draw3DBorder(pevent.Graphics)
            Draw3DTabs(pevent.Graphics)
        End If

        ' Draw focus rectangle. 
        DrawFocusRectangle(pevent.Graphics)
    End Sub

#End Region

    Private Function TestTab(ByVal pt As Point) As TabPage
        ' The Win32 hit test may report an index outside the current pages. Any value below 0 or
        ' at or above TabCount yields Nothing.
        Dim tabNumber As Integer = Win32.PerformTabHitTest(pt, Handle)
        If tabNumber < 0 OrElse tabNumber >= TabCount Then
            Return Nothing
        End If

        Return TabPages(tabNumber)
    End Function

    <UIPermission(SecurityAction.LinkDemand, Window:=UIPermissionWindow.AllWindows)> _
    Protected Overrides Function ProcessMnemonic(ByVal charCode As Char) As Boolean
        ' Selects the first page whose text has a mnemonic matching the pressed key; if none
        ' match, the base class handles the key.
        If TabPages.Count > 0 Then
            Dim i As Integer
            Dim Page As TabPage

            For i = 0 To Me.TabPages.Count - 1
                Page = Me.TabPages(i)
                If Control.IsMnemonic(charCode, Page.Text) Then
                    SelectedTab = Page
                    Return True
                End If
            Next
        End If

        Return MyBase.ProcessMnemonic(charCode)
    End Function

    ''' <summary>
    ''' WM_LBUTTONDOWN, the left mouse button press message.
    ''' </summary>
    Private Const WM_LBUTTONDOWN As Integer = 513

    Private Shared Function VisualStylesEnabled() As Boolean
        ' Visual styles count only when the OS supports themes and the Win32 check also reports
        ' them enabled.
        If Not OSFeature.Feature.IsPresent(OSFeature.Themes) Then
            Return False
        End If
        Return Win32.VisualStylesEnabled()
    End Function

    Private Sub AdvancedTabControl_ControlAdded(ByVal sender As Object, ByVal e As ControlEventArgs) Handles Me.ControlAdded
        ' Non-page controls are ignored; each page gets an EnabledChanged handler so enabling or
        ' disabling repaints the strip.
        Dim page As TabPage = TryCast(e.Control, TabPage)

        If page Is Nothing Then
            Return
        End If


        AddHandler page.EnabledChanged, AddressOf TabPage_EnabledChanged
    End Sub

    Private Sub TabPage_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs)
        Invalidate()
    End Sub

    <SecurityPermission(SecurityAction.LinkDemand, Flags:=SecurityPermissionFlag.UnmanagedCode)> _
    Protected Overrides Sub WndProc(ByRef m As Message)
        ' The designer receives every message unfiltered, so disabled tabs stay clickable there.
        If DesignMode Then
            MyBase.WndProc(m)
            Return
        End If

        Try
            If m.Msg = WM_LBUTTONDOWN Then
                ' LParam packs the client X in its low 16 bits and Y in its high 16 bits, which
                ' this Point constructor unpacks.
                Dim pt As New Point(m.LParam.ToInt32())
                If TabPages.Count > 0 Then
                    For i As Integer = 0 To TabPages.Count - 1
                        ' A click on a tab reaches the base control only if that page is enabled,
                        ' so disabled tabs cannot be selected with the mouse. Either way the
                        ' message is handled here.
                        If GetTabRect(i).Contains(pt) Then
                            If TabPages(i).Enabled Then
                                MyBase.WndProc(m)
                            End If
                            Return
                        End If
                    Next
                End If
            End If
        Catch ex As NullReferenceException
            ' A null reference during the check is logged as a warning, and the message still goes
            ' to the base control below.
            TraceHelper.LogException(ex, RalvelixLogLevel.Warning)
        End Try

        ' Messages other than tab clicks, including clicks outside every tab, reach the base
        ' control here.
        MyBase.WndProc(m)
    End Sub
End Class
