Imports NETXP.Graphics.GDIPlus
Imports System.ComponentModel
Imports System.ComponentModel.Design

<System.ComponentModel.DesignerAttribute(GetType(VelreLor.Windows.Controls.TabControl.CXTabControlDesigner))> _
Partial Public Class CXTabControl

#Region "Declarations"
    ''' <summary>
    ''' Raised by OnSelectedIndexChanged at the end of every SelectTab call that changes
    ''' mSelected, so hosts can react to a selection change without polling SelectedIndex.
    ''' </summary>
    Public Event SelectedIndexChanged As System.EventHandler
    ''' <summary>
    ''' Declared WithEvents so that the collection's Cleared, Clearing, Inserted and Removed
    ''' events drive the handlers in the Handlers region; the collection is built with this
    ''' control passed in.
    ''' </summary>
    Protected WithEvents mTabs As CXTabPageCollection = New CXTabPageCollection(Me)

    ''' <summary>
    ''' Position in TabPages of the selected page, or -1 before anything has been selected.
    ''' SelectTab returns early when asked for the index it already holds, so the -1 start lets
    ''' the first inserted page at index 0 still be selected.
    ''' </summary>
    Protected mSelected As Integer = -1

    ''' <summary>
    ''' Optional external control that shows the tabs in place of the painted strip; while it is
    ''' set, OnPaint draws the built-in strip only in design mode.
    ''' </summary>
    Dim mTabStrip As System.Windows.Forms.Control
    ''' <summary>
    ''' Called with a TabStripFormatTypeConstants action, this control and a page whenever pages
    ''' are added, removed, selected or changed, or alignment is initialised; every call site
    ''' checks it for Nothing first.
    ''' </summary>
    Dim mTabStripFormatter As CXTabStripFormatter

    ''' <summary>
    ''' Rectangles of the tabs drawn in the last paint, in drawing order from mScrollValue with
    ''' hidden pages skipped; IsInTab hit-tests against them.
    ''' </summary>
    Dim mDrawRects As System.Collections.ArrayList
    ''' <summary>
    ''' Rectangles of the painted buttons from the last paint, stored right to left: close (when
    ''' shown), scroll right, scroll left.
    ''' </summary>
    Dim mButtonRects As System.Collections.ArrayList

    Dim mImageList As System.Windows.Forms.ImageList
#End Region

#Region "Public Properties"
    ''' <summary>
    ''' Hot tracking only swaps the text colour of the tab under the pointer (mTrackTab) to
    ''' ForeColorHot; the setter does not repaint, so the change shows at the next paint.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")> Public Property HotTrack() As Boolean
        Get
            Return mHotTrack
        End Get
        Set(ByVal Value As Boolean)
            mHotTrack = Value
        End Set
    End Property

    ''' <summary>
    ''' When set, moving the pointer over a tab selects it, without a click (see
    ''' InternalHitTest).
    ''' </summary>
    <System.ComponentModel.Category("Behavior")> Public Property HoverSelect() As Boolean
        Get
            Return mHoverSelect
        End Get
        Set(ByVal Value As Boolean)
            mHoverSelect = Value
        End Set
    End Property

    ''' <summary>
    ''' The close button takes the rightmost slot and pushes both scroll buttons 20 pixels left,
    ''' and OnPaint reserves 20 more pixels of strip width for it, so the setter repaints at
    ''' once.
    ''' </summary>
    <System.ComponentModel.Category("Behavior")> Public Property ShowCloseButton() As Boolean
        Get
            Return mShowCloseButton
        End Get
        Set(ByVal Value As Boolean)
            mShowCloseButton = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The four page offsets shrink the area OnResize hands to the page panel and tab strip;
    ''' each setter reruns that layout immediately.
    ''' </summary>
    <System.ComponentModel.Category("Appearance")> Public Property PageOffsetLeft() As Integer
        Get
            Return mPageOffsetLeft
        End Get
        Set(ByVal Value As Integer)
            mPageOffsetLeft = Value
            OnResize(New System.EventArgs)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> Public Property PageOffsetTop() As Integer
        Get
            Return mPageOffsetTop
        End Get
        Set(ByVal Value As Integer)
            mPageOffsetTop = Value
            OnResize(New System.EventArgs)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> Public Property PageOffsetRight() As Integer
        Get
            Return mPageOffsetRight
        End Get
        Set(ByVal Value As Integer)
            mPageOffsetRight = Value
            OnResize(New System.EventArgs)
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> Public Property PageOffsetBottom() As Integer
        Get
            Return mPageOffsetBottom
        End Get
        Set(ByVal Value As Integer)
            mPageOffsetBottom = Value
            OnResize(New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Only bsSingle changes anything: OnResize subtracts a one-pixel border on every side and
    ''' OnPaint draws the border rectangle.
    ''' </summary>
    Public Property BorderStyle() As BorderStyleConstants
        Get
            Return mBorderStyle
        End Get
        Set(ByVal Value As BorderStyleConstants)
            mBorderStyle = Value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Each page picks its icon from this list by ImageIndex; an index the list cannot supply
    ''' gives no icon instead of an error (see GetTabImage).
    ''' </summary>
    <System.ComponentModel.Category("Behavior")> Public Property ImageList() As System.Windows.Forms.ImageList
        Get
            Return mImageList
        End Get
        Set(ByVal Value As System.Windows.Forms.ImageList)
            mImageList = Value
        End Set
    End Property

    ''' <summary>
    ''' Fills the strip band and every unselected tab; the selected tab is filled with BackColor
    ''' so it merges with the page below it.
    ''' </summary>
    <System.ComponentModel.Category("Appearance")> Public Property BackColorTabArea() As System.Drawing.Color
        Get
            Return mBackColorTabArea
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mBackColorTabArea = Value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> Public Property ForeColorInactive() As System.Drawing.Color
        Get
            Return mForeColorInactive
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mForeColorInactive = Value
        End Set
    End Property

    <System.ComponentModel.Category("Appearance")> Public Property ForeColorHot() As System.Drawing.Color
        Get
            Return mForeColorHot
        End Get
        Set(ByVal Value As System.Drawing.Color)
            mForeColorHot = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning a control takes it out of the container that currently holds it and adds it to
    ''' this control, then reruns layout so it covers the tab area and repaints.
    ''' </summary>
    <System.ComponentModel.Category("Appearance")> Public Property TabStrip() As System.Windows.Forms.Control
        Get
            Return mTabStrip
        End Get
        Set(ByVal Value As System.Windows.Forms.Control)
            mTabStrip = Value

            If Not (mTabStrip Is Nothing) Then
                ' GetContainerControl yields the nearest container, which is cast to Control
                ' so its Controls collection can be reached.
                If Not (mTabStrip.GetContainerControl Is Nothing) Then
                    CType(mTabStrip.GetContainerControl, System.Windows.Forms.Control).Controls.Remove(mTabStrip)
                End If

                Controls.Add(mTabStrip)
            End If

            OnResize(System.EventArgs.Empty)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' A stored height of 0 reads back as 32. The value drives both layout, where the panel
    ''' loses TabHeight pixels, and painting, where the strip band is TabHeight - 4 pixels tall.
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(32)> Public Property TabHeight() As Integer
        Get
            If mTabHeight = 0 Then
                Return 32
            End If
            Return mTabHeight
        End Get
        Set(ByVal Value As Integer)
            mTabHeight = Value
            OnResize(System.EventArgs.Empty)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The position decides where OnResize puts the panel and strip and which edges OnPaint and
    ''' DrawIDETabBorder draw.
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DefaultValue(TabPositionEnum.tpTop)> Public Property TabPosition() As TabPositionEnum
        Get
            Return mPos
        End Get
        Set(ByVal Value As TabPositionEnum)
            mPos = Value
            OnResize(System.EventArgs.Empty)
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Content serialization makes the designer write out the individual pages rather than
    ''' replace the collection; because mTabs is WithEvents, assigning a new collection moves
    ''' the handlers to it.
    ''' </summary>
    <System.ComponentModel.Category("Appearance"), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Content)> Public Property TabPages() As CXTabPageCollection
        Get
            Return mTabs
        End Get
        Set(ByVal Value As CXTabPageCollection)
            mTabs = Value
        End Set
    End Property

    ''' <summary>
    ''' Values outside 0 to Count - 1, including -1, are ignored silently, so the selection
    ''' cannot be cleared through this property. The TypeConverter attribute governs how the
    ''' value converts in the property grid.
    ''' </summary>
    <System.ComponentModel.Category("Behavior"), System.ComponentModel.TypeConverter(GetType(VelreLor.Windows.Controls.TabControl.CXIntegerConverter))> Public Property SelectedIndex() As Integer
        Get
            Return mSelected
        End Get
        Set(ByVal Value As Integer)
            If Value >= 0 AndAlso Value < TabPages.Count Then
                SelectTab(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the property grid; it is called directly with an action code, so it has to
    ''' be assigned in code.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> Public Property TabStripFormatter() As CXTabStripFormatter
        Get
            Return mTabStripFormatter
        End Get
        Set(ByVal Value As CXTabStripFormatter)
            mTabStripFormatter = Value
        End Set
    End Property

    ''' <summary>
    ''' Protected so that subclasses can raise SelectedIndexChanged themselves.
    ''' </summary>
    Protected Sub OnSelectedIndexChanged()
        RaiseEvent SelectedIndexChanged(Me, System.EventArgs.Empty)
    End Sub
#End Region

#Region "Handlers"
    ''' <summary>
    ''' Once the collection is empty, layout runs again so the panel and strip match the new
    ''' state.
    ''' </summary>
    Private Sub mTabs_Cleared() Handles mTabs.Cleared
        mSelected = -1
        mScrollValue = 0
        OnResize(New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Runs before the collection empties, while its pages can still be read, so each one is
    ''' detached from Panel1 and reported to the formatter.
    ''' </summary>
    Private Sub mTabs_Clearing() Handles mTabs.Clearing
        Dim i As Integer
        Dim page As CXTabPage
        For i = 0 To TabPages.Count - 1
            page = TabPages.Item(i)
            RemoveTabPage(i, page)
        Next
    End Sub

    ''' <summary>
    ''' A new page is parented, laid out and then selected at once, so the page inserted last
    ''' always becomes the selected one.
    ''' </summary>
    Private Sub mTabs_Inserted(ByVal index As Integer, ByVal value As Object) Handles mTabs.Inserted
        AddTabPage(index, value)
        OnResize(New System.EventArgs)
        SelectTab(index)
    End Sub

    ''' <summary>
    ''' After removal the previous position is selected when index &gt; 0. For index 0 the new
    ''' first page is selected whenever any page remains.
    ''' </summary>
    Private Sub mTabs_Removed(ByVal index As Integer, ByVal value As Object) Handles mTabs.Removed
        RemoveTabPage(index, value)
        OnResize(New System.EventArgs)
        If index > 0 Then
            SelectTab(index - 1)
        ElseIf index < TabPages.Count Then
            mSelected = -1
            SelectTab(index)
        End If
    End Sub

#End Region

#Region "Tab Handling"
    ''' <summary>
    ''' Pages arrive hidden and sized to the panel; only SelectTab makes one visible, and
    ''' HostPage.OnResize keeps them sized after that. The PropertyChanged subscription sends
    ''' later page edits to the formatter.
    ''' </summary>
    Protected Overridable Sub AddTabPage(ByVal index As Integer, ByVal tabPage As CXTabPage)
        With tabPage
            .Visible = False
            .Location = New System.Drawing.Point(0, 0)
            .Size = Panel1.Size
        End With

        Panel1.Controls.Add(tabPage)
        AddHandler tabPage.PropertyChanged, AddressOf TabPagePropertyChanged

        If Not (mTabStripFormatter Is Nothing) Then
            mTabStripFormatter(TabStripFormatTypeConstants.tfAddTab, Me, tabPage)
        End If
    End Sub

    ''' <summary>
    ''' Takes the page out of the host panel and lets the formatter drop its tab.
    ''' </summary>
    Protected Overridable Sub RemoveTabPage(ByVal index As Integer, ByVal tabPage As CXTabPage)
        Panel1.Controls.Remove(tabPage)
        RemoveHandler tabPage.PropertyChanged, AddressOf TabPagePropertyChanged

        If Not (mTabStripFormatter Is Nothing) Then
            mTabStripFormatter(TabStripFormatTypeConstants.tfRemoveTab, Me, tabPage)
        End If
    End Sub

    ''' <summary>
    ''' The early exit stops repeated clicks or hover moves over the selected tab from raising
    ''' SelectedIndexChanged again. Visibility is set by position in Panel1.Controls, which
    ''' matches TabPages order only while pages are appended in collection order.
    ''' </summary>
    Protected Overridable Sub SelectTab(ByVal index As Integer)
        If (mSelected = index) Then
            Exit Sub
        End If

        mSelected = index
        Dim i As Integer
        Dim page As CXTabPage
        For i = 0 To Panel1.Controls.Count - 1
            page = Panel1.Controls(i)
            With page
                If i = index Then
                    .Visible = True
                    ' Select moves focus into the page that has just been shown.
                    .Select()
                Else
                    .Visible = False
                End If
            End With
        Next
        ' The formatter call and repaint come before the event, so SelectedIndexChanged
        ' handlers already see the new mSelected and a pending repaint.
        If Not (mTabStripFormatter Is Nothing) Then
            mTabStripFormatter(TabStripFormatTypeConstants.tfSelectTab, Me, TabPages(index))
        End If
        Invalidate()
        OnSelectedIndexChanged()
    End Sub

    ''' <summary>
    ''' Passes the changed page itself to the formatter, so an external strip can refresh that
    ''' one tab.
    ''' </summary>
    Protected Overridable Sub TabPagePropertyChanged(ByVal sender As Object, ByVal e As CXTabPage.CXTabPageEventArgs)
        If Not (mTabStripFormatter Is Nothing) Then
            mTabStripFormatter(TabStripFormatTypeConstants.tfPropertyChanged, Me, sender)
        End If
    End Sub

    ''' <summary>
    ''' Stops at the first page with no wrap-around; hidden pages are not skipped.
    ''' </summary>
    Friend Sub MovePrev()
        If mSelected > 0 Then
            SelectTab(mSelected - 1)
        End If
    End Sub

    ''' <summary>
    ''' Stops at the last page; hidden pages are not skipped.
    ''' </summary>
    Friend Sub MoveNext()
        If mSelected < TabPages.Count - 1 Then
            SelectTab(mSelected + 1)
        End If
    End Sub

    ''' <summary>
    ''' Adding through the collection raises Inserted, and mTabs_Inserted then parents, lays out
    ''' and selects the new page.
    ''' </summary>
    Friend Sub AddPage()
        Dim tabPage As CXTabPage
        tabPage = New CXTabPage
        TabPages.Add(tabPage)
    End Sub

    ''' <summary>
    ''' The empty check keeps RemoveAt from running on an empty collection; mTabs_Removed then
    ''' detaches the page and picks the new selection.
    ''' </summary>
    Friend Sub RemovePage()
        If TabPages.Count = 0 Then Exit Sub

        TabPages.RemoveAt(SelectedIndex)
    End Sub
#End Region

#Region "Overridden Events"
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        Dim border As Integer

        ' border is 1 for bsSingle and 0 otherwise, and is subtracted on both sides of each
        ' axis.
        border = CType(IIf(BorderStyle = BorderStyleConstants.bsSingle, 1, 0), Integer)
        ' Example: a 248 by 208 client area with no offsets, a single border and TabHeight 32
        ' gives remainingX = 246 and remainingY = 206, so the panel is 246 by 174.
        Dim remainingX As Integer = Me.ClientSize.Width - Me.PageOffsetLeft - Me.PageOffsetRight - 2 * border
        Dim remainingY As Integer = Me.ClientSize.Height - Me.PageOffsetTop - Me.PageOffsetBottom - 2 * border

        If TabPosition = TabPositionEnum.tpBottom Then
            ' With the example numbers, bottom tabs put the panel at (1, 1) and the strip at
            ' (1, 174), 246 by 32, where 174 is the panel's height.
            Panel1.Location = New System.Drawing.Point(PageOffsetLeft + border, PageOffsetTop + border)
            Panel1.Size = New System.Drawing.Size(remainingX, remainingY - TabHeight)

            If Not (mTabStrip Is Nothing) Then
                mTabStrip.Location = New System.Drawing.Point(PageOffsetLeft + border, Panel1.Bottom)
                mTabStrip.Size = New System.Drawing.Size(remainingX, TabHeight)
            End If
        Else
            ' With the example numbers, top tabs put the panel at (1, 33) and the strip at (1,
            ' 0), 246 by 32.
            Panel1.Location = New System.Drawing.Point(PageOffsetLeft + border, PageOffsetTop + TabHeight + border)
            Panel1.Size = New System.Drawing.Size(remainingX, remainingY - TabHeight)

            If Not (mTabStrip Is Nothing) Then
                mTabStrip.Location = New System.Drawing.Point(PageOffsetLeft + border, PageOffsetTop)
                mTabStrip.Size = New System.Drawing.Size(remainingX, TabHeight)
            End If
        End If
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The designer docks Panel1 with Fill; undocking it here lets the manual layout in
        ' OnResize take over.
        Panel1.Dock = System.Windows.Forms.DockStyle.None

        If Not (mTabStrip Is Nothing) Then
            mTabStrip.Dock = System.Windows.Forms.DockStyle.None
            ' An external strip stays hidden in design mode, where OnPaint draws the built-in
            ' strip instead.
            mTabStrip.Visible = Not DesignMode
        End If

        If Not (mTabStripFormatter Is Nothing) Then
            ' The formatter gets tfInitAlignment with no page before the first layout pass.
            mTabStripFormatter(TabStripFormatTypeConstants.tfInitAlignment, Me, Nothing)
        End If

        OnResize(e)
    End Sub
#End Region

    ''' <summary>
    ''' <see cref="System.Windows.Forms.Control.OnPaint(System.Windows.Forms.PaintEventArgs)"/>.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Drawing goes through c.Graphics, and c.Flush is called once at the end before the
        ' base painting.
        Dim c As Canvas = New Canvas(e)

        ' The built-in strip is drawn only in design mode or when no external TabStrip is set;
        ' otherwise only the base painting runs.
        If DesignMode Or (TabStrip Is Nothing) Then
            ' The whole display area is filled with BackColor first, then the strip band is
            ' painted over it with BackColorTabArea.
            Dim remainingSpace As System.Drawing.Rectangle = DisplayRectangle
            Dim remainingBrush As System.Drawing.Brush = New SolidBrush(BackColor)
            c.Graphics.FillRectangle(remainingBrush, remainingSpace)

            If TabPosition = TabPositionEnum.tpBottom Then
                ' For bottom tabs with a 208-pixel display area and TabHeight 32, the band
                ' starts at y = 180; its height is left unchanged, so it reaches the bottom
                ' edge.
                remainingSpace.Y = remainingSpace.Height - TabHeight + 4
            Else
                ' For top tabs the band spans y 0 to TabHeight - 4, which is 28 pixels at the
                ' default height.
                remainingSpace.Height = TabHeight - 4
            End If


            Dim barBrush As System.Drawing.Brush = New SolidBrush(BackColorTabArea)
            c.Graphics.FillRectangle(barBrush, remainingSpace)

            remainingBrush.Dispose()
            barBrush.Dispose()

            If BorderStyle = BorderStyleConstants.bsSingle Then
                Dim borderPen As System.Drawing.Pen = New Pen(SystemColors.ControlDark)
                c.Graphics.DrawRectangle(borderPen, 0, 0, Me.Width - 1, Me.Height - 1)
                borderPen.Dispose()
            End If

            ' dispX insets the separator line by the border width so the line does not
            ' overwrite the border.
            Dim dispX As Integer = CType(IIf(BorderStyle = BorderStyleConstants.bsSingle, 1, 0), Integer)

            If (TabPosition = TabPositionEnum.tpBottom) Then
                Dim darkPen As System.Drawing.Pen = New Pen(System.Drawing.SystemColors.ControlDarkDark)
                ' The dark separator for bottom tabs lies one pixel above the band, at Height
                ' - TabHeight + 3 (179 in the example), which is tabsY - 1.
                c.Graphics.DrawLine(darkPen, dispX, Me.Height - TabHeight + 4 - 1, Me.ClientSize.Width - dispX - 1, Me.Height - TabHeight + 4 - 1)
                darkPen.Dispose()
            Else
                Dim whitePen As System.Drawing.Pen = New Pen(SystemColors.ControlLightLight)
                ' The light separator for top tabs lies at y = TabHeight - 4 (28 by default);
                ' DrawIDETabBorder paints over it under the selected tab.
                c.Graphics.DrawLine(whitePen, dispX, TabHeight - 4, Me.ClientSize.Width - dispX - 1, TabHeight - 4)
                whitePen.Dispose()
            End If

            ' Draw the tabs. Skip over the left offset for tabcount 1
            Dim lastX As Integer = 2
            ' tabsY is the top of every tab: 4 for top tabs, Height - TabHeight + 4 for bottom
            ' tabs.
            Dim tabsY As Integer
            Dim butPos As System.Drawing.RectangleF

            If TabPosition = TabPositionEnum.tpBottom Then
                tabsY = Me.Height - TabHeight + 4
                ' The first button slot is 20 pixels in from the right edge of the band; each
                ' further button moves 20 pixels left. At width 248 the slots fall at x 228,
                ' 208 and 188.
                butPos.Location = New System.Drawing.PointF(remainingSpace.Width - 20, tabsY + 4)
            Else
                tabsY = 4
                butPos.Location = New System.Drawing.PointF(remainingSpace.Width - 20, tabsY)
            End If

            ' Every button is 16 by 16 pixels.
            butPos.Size = New System.Drawing.SizeF(16, 16)

            ' Reset on each paint and set again only when a tab overflows, so the right
            ' button's enabled look and its click both follow the latest paint.
            mScrollRightOK = False

            ' Last x at which we can draw
            Dim lastXAllowed As Integer
            ' The room kept free for the buttons is 42 pixels, or 62 with the close button; at
            ' width 248 the tabs must end by x 206 or 186.
            If ShowCloseButton Then
                lastXAllowed = remainingSpace.Width - 62
            Else
                lastXAllowed = remainingSpace.Width - 42
            End If

            Dim i As Integer
            Dim tabPage As CXTabPage
            ' Rebuilt on every paint so that hit-testing always matches what is on screen.
            mDrawRects = New System.Collections.ArrayList()

            ' Drawing starts at mScrollValue, so tabs scrolled off to the left are neither
            ' drawn nor given a rectangle.
            For i = mScrollValue To TabPages.Count - 1
                tabPage = TabPages(i)

                ' Hidden pages, such as those closed with the close button, take no strip
                ' space and get no rectangle.
                If Not tabPage.Hidden Then
                    Dim tabRc As New RectangleF
                    tabRc.X = lastX
                    tabRc.Y = tabsY
                    Dim textRc As New RectangleF
                    ' The text size is measured in the control's Font, and its width sets the
                    ' tab width.
                    textRc.Size = c.Graphics.MeasureString(tabPage.Text, Font)

                    Dim img As Image = GetTabImage(tabPage)
                    Dim imgRc As New RectangleF
                    If Not (img Is Nothing) Then
                        ' The image area is the image plus 3 pixels of width and 2 of height.
                        imgRc.Size = New SizeF(img.Width + 3, img.Height + 2)
                    End If
                    ' Example: text measured 40 wide and a 16 by 16 image give a 19 by 18
                    ' image area and a tab 40 + 19 + 4 = 63 wide; the height is TabHeight - 6,
                    ' which is 26 by default.
                    tabRc.Size = New SizeF(textRc.Width + imgRc.Width + 4, TabHeight - 2 - 4)

                    ' See if the next buttons won't fit
                    If (tabRc.Left + tabRc.Width > lastXAllowed) Then
                        ' Drawing stops at the first tab that would cross lastXAllowed, and
                        ' flagging the overflow enables scrolling right.
                        mScrollRightOK = True
                        Exit For
                    End If

                    ' Center the text
                    textRc.X = tabRc.X + imgRc.Width + (tabRc.Width - imgRc.Width - textRc.Width) / 2
                    ' With the example tab, textRc.X = X + 19 + (63 - 19 - 40) / 2 = X + 21,
                    ' so the text is centred in the space to the right of the image, and
                    ' centred vertically.
                    textRc.Y = tabRc.Y + (tabRc.Height - textRc.Height) / 2

                    ' The background and border are drawn first so that the image and text
                    ' land on top of them.
                    DrawIDETabBorder(tabRc, c.Graphics, i = SelectedIndex, tabPage)

                    If Not (img Is Nothing) Then
                        imgRc.X = tabRc.X + 2
                        ' The image sits 2 pixels in from the tab's left edge and is centred
                        ' vertically.
                        imgRc.Y = tabRc.Y + (tabRc.Height - imgRc.Height) / 2
                        c.Graphics.DrawImage(img, imgRc)
                    End If

                    Dim brush As System.Drawing.Brush

                    ' Hot tracking comes before selection, so a hovered selected tab shows
                    ' ForeColorHot.
                    If HotTrack AndAlso i = mTrackTab Then
                        brush = New SolidBrush(ForeColorHot)
                    ElseIf i = SelectedIndex Then
                        brush = New SolidBrush(ForeColor)
                    Else
                        brush = New SolidBrush(ForeColorInactive)
                    End If
                    c.Graphics.DrawString(tabPage.Text, Font, brush, textRc)
                    brush.Dispose()

                    ' The next tab starts one pixel past this tab's right edge, where
                    ' DrawIDETabBorder draws an unselected tab's divider.
                    lastX = tabRc.X + tabRc.Width + 1
                    mDrawRects.Add(tabRc)
                End If
            Next

            ' Rectangles go in right to left; IsInButton turns a rectangle's position back
            ' into a button number.
            mButtonRects = New System.Collections.ArrayList()

            ' Draw the buttons
            If ShowCloseButton Then
                ' Button numbers are 1 for scroll left, 2 for scroll right and 3 for close;
                ' mPressButton, mTrackButton and InternalHitTest use the same numbers.
                drawOneButton(c.Graphics, 3, butPos)
                mButtonRects.Add(butPos)
                butPos.X = butPos.X - 20
            End If

            drawOneButton(c.Graphics, 2, butPos)
            mButtonRects.Add(butPos)
            butPos.X = butPos.X - 20

            drawOneButton(c.Graphics, 1, butPos)

            mButtonRects.Add(butPos)
        End If

        c.Flush()

        ' The base call raises the Paint event for subscribers after the built-in drawing.
        MyBase.OnPaint(e)
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            ' Only a left press is hit-tested; mouse up is hit-tested for any button.
            InternalHitTest(New PointF(e.X, e.Y), Win32_Messages.WM_LBUTTONDOWN)
        End If
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        InternalHitTest(New PointF(e.X, e.Y), Win32_Messages.WM_MOUSEMOVE)
        MyBase.OnMouseMove(e)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        ' Pressed and hover looks are cleared when the pointer leaves, with a repaint only
        ' when one of them was set.
        If mTrackButton > 0 Or mPressButton > 0 Then
            mTrackButton = 0
            mPressButton = 0
            Invalidate()
        End If
        MyBase.OnMouseLeave(e)
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        ' Button positions and the room for tabs depend on the width, so any size change
        ' repaints.
        Invalidate()
        MyBase.OnSizeChanged(e)
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        InternalHitTest(New PointF(e.X, e.Y), Win32_Messages.WM_LBUTTONUP)
        MyBase.OnMouseUp(e)
    End Sub

    ''' <summary>
    ''' Tabs are tested before buttons for move and press; a release over a tab falls through to
    ''' the button test, and since IsInButton then finds nothing, it only clears the button
    ''' states.
    ''' </summary>
    Friend Sub InternalHitTest(ByVal pi As PointF, ByVal msg As Win32_Messages)
        ' Hit test:  tab ?
        Dim i As Integer
        Select Case (msg)
            Case Win32_Messages.WM_MOUSEMOVE, Win32_Messages.WM_LBUTTONDOWN
                i = IsInTab(pi)
                If i <> -1 Then
                    ' Over a tab, any recorded button press is dropped.
                    mPressButton = 0
                    If msg = Win32_Messages.WM_LBUTTONDOWN Then
                        SelectTab(i)
                        Invalidate()
                    Else
                        ' mTrackTab remembers the hovered tab for the hot-track colour and
                        ' keeps it until another tab is hovered.
                        mTrackTab = i
                        If HoverSelect Then
                            SelectTab(i)
                        End If
                        Invalidate()
                    End If
                    Exit Sub
                End If
        End Select

        ' Hit test: button ?
        i = IsInButton(pi)
        ' On a button, a press only records and repaints; the action runs on release, for
        ' whichever button is under the pointer at that moment.
        If (i <> -1) Then
            Select Case (msg)
                Case Win32_Messages.WM_LBUTTONDOWN
                    mPressButton = i
                    Invalidate()

                Case Win32_Messages.WM_LBUTTONUP
                    Select Case (i)
                        Case 1
                            ' Scrolling left stops at 0.
                            If mScrollValue > 0 Then
                                mScrollValue = mScrollValue - 1
                            End If

                        Case 2
                            ' Scrolling right is allowed only when the last paint found a tab
                            ' that did not fit.
                            If mScrollRightOK Then
                                mScrollValue = mScrollValue + 1
                            End If

                        Case 3
                            ' Close hides the selected page, when its CanClose allows, rather
                            ' than removing it from TabPages, then selects the previous page,
                            ' or else the next one; a lone page just has its control made
                            ' invisible.
                            If TabPages.Count > 0 Then
                                With TabPages.Item(SelectedIndex)
                                    If (.CanClose) Then
                                        .Hidden = True
                                        If SelectedIndex > 0 Then
                                            SelectTab(SelectedIndex - 1)
                                        ElseIf SelectedIndex < TabPages.Count - 1 Then
                                            SelectTab(SelectedIndex + 1)
                                        Else
                                            TabPages.Item(SelectedIndex).Visible = False
                                        End If
                                    End If
                                End With
                            End If
                    End Select

                    mPressButton = 0
                    Invalidate()

                Case Win32_Messages.WM_MOUSEMOVE
                    ' A repaint happens only when the hovered button changes, not on every
                    ' move over the same button.
                    If (mTrackButton <> i) Then
                        mTrackButton = i
                        Invalidate()
                    Else
                        ' nothing has changed
                    End If
            End Select
        Else
            ' No hot tracking
            If mPressButton <> 0 Or mTrackButton <> 0 Then
                ' With the pointer over neither a tab nor a button, both button states are
                ' cleared.
                mPressButton = 0
                mTrackButton = 0
                Invalidate()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rectangles map to TabPages from mScrollValue on, skipping hidden pages; with mScrollValue
    ''' 2 and none hidden, a hit in the second rectangle returns 3. Returns -1 on a miss or
    ''' before the first paint.
    ''' </summary>
    Private Function IsInTab(ByVal pi As PointF) As Integer
        If mDrawRects Is Nothing Then
            Return -1
        End If

        Dim i As Integer
        Dim pageIndex As Integer = mScrollValue
        For i = 0 To mDrawRects.Count - 1
            While pageIndex < TabPages.Count AndAlso TabPages(pageIndex).Hidden
                pageIndex = pageIndex + 1
            End While
            If pageIndex >= TabPages.Count Then
                Exit For
            End If
            Dim r As System.Drawing.RectangleF = mDrawRects(i)
            If r.Contains(pi) Then
                Return pageIndex
            End If
            pageIndex = pageIndex + 1
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Returns Count - i, so with the close button shown the rectangles at 0, 1 and 2 map to 3,
    ''' 2 and 1, and without it the rectangles at 0 and 1 map to 2 and 1. Either way the result
    ''' matches the drawOneButton glyph numbers.
    ''' </summary>
    Private Function IsInButton(ByVal pi As PointF) As Integer
        If mButtonRects Is Nothing Then
            Return -1
        End If

        For i As Integer = mButtonRects.Count - 1 To 0 Step -1
            Dim r As System.Drawing.RectangleF = mButtonRects(i)
            If r.Contains(pi) Then
                Return mButtonRects.Count - i
            End If
        Next

        Return -1
    End Function

    ''' <summary>
    ''' Any exception from the lookup is caught and treated as no image; with no list or no
    ''' image the function reaches its end and returns Nothing.
    ''' </summary>
    Private Function GetTabImage(ByVal tabPage As CXTabPage) As System.Drawing.Image
        If Not (ImageList Is Nothing) Then
            Dim img As Image
            Try
                img = ImageList.Images(tabPage.ImageIndex)
            Catch
                img = Nothing
            End Try
            If Not (img Is Nothing) Then
                Return img
            End If
        End If
    End Function

    Protected Sub DrawIDETabBorder(ByVal rc As RectangleF, ByVal g As Graphics, ByVal bSelected As Boolean, ByVal tabPage As CXTabPage)
        ' The selected tab is filled with BackColor to join the page; unselected tabs are
        ' filled with BackColorTabArea.
        If bSelected Then
            Dim remainingSpace = New SolidBrush(BackColor)
            g.FillRectangle(remainingSpace, rc)

            ' The height loses 2 pixels before the edges are drawn; a 26-pixel tab at y 4 then
            ' ends at y 28.
            rc.Height = rc.Height - 2

            Dim clr As Pen = New Pen(SystemColors.ControlLightLight)
            Dim clrBG As Pen = New Pen(BackColor)
            Dim clrDark As Pen = New Pen(SystemColors.ControlDark)
            Dim clrDarkDark As Pen = New Pen(SystemColors.ControlDarkDark)
            If TabPosition = TabPositionEnum.tpTop Then
                ' For top tabs this BackColor line at rc.Bottom covers the separator: at the
                ' default height both lie at y 28, so the selected tab opens into the page.
                g.DrawLine(clrBG, rc.Left, rc.Bottom, rc.Right - 1, rc.Bottom)
                g.DrawLine(clrDarkDark, rc.Right, rc.Top, rc.Right, rc.Bottom)
                g.DrawLine(clr, rc.Left - 1, rc.Top, rc.Right, rc.Top)
                g.DrawLine(clr, rc.Left, rc.Top, rc.Left, rc.Bottom)
            Else
                ' For bottom tabs the BackColor line at rc.Top - 1 covers the dark separator
                ' drawn at tabsY - 1.
                g.DrawLine(clr, rc.Left, rc.Top - 1, rc.Left, rc.Bottom)
                g.DrawLine(clrDarkDark, rc.Left + 1, rc.Bottom, rc.Right, rc.Bottom)
                g.DrawLine(clrDarkDark, rc.Right, rc.Top - 1, rc.Right, rc.Bottom)
                g.DrawLine(clrBG, rc.Left + 1, rc.Top - 1, rc.Right - 1, rc.Top - 1)
            End If
            remainingSpace.Dispose()
            clr.Dispose()
            clrBG.Dispose()
            clrDark.Dispose()
            clrDarkDark.Dispose()
        Else
            ' Not selected
            Dim remainingSpace = New SolidBrush(BackColorTabArea)

            rc.Height = rc.Height - 2

            g.FillRectangle(remainingSpace, rc)
            remainingSpace.Dispose()

            ' Draw the right edge line unless the next tab is the selected one
            Dim pos As Integer = tabPage.Index
            Dim bDraw As Boolean
            If pos < TabPages.Count - 1 Then
                bDraw = Not (SelectedIndex = pos + 1)
            End If
            If bDraw Then
                Dim clrDark As Pen = New Pen(SystemColors.ControlDark)
                g.DrawLine(clrDark, rc.Right, rc.Top + 2, rc.Right, rc.Bottom - 4)
                clrDark.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The enabled state comes from scroll position, overflow or the selected page's CanClose;
    ''' glyph 1 is scroll left, 2 scroll right, 3 close.
    ''' </summary>
    Private Sub drawOneButton(ByVal g As Graphics, ByVal lGlyph As Long, ByVal tR As RectangleF)
        Dim bEnabled As Boolean = True

        Select Case (lGlyph)
            Case 1 ' Left
                bEnabled = (mScrollValue > 0)

            Case 2 ' Right
                bEnabled = mScrollRightOK

            Case 3 ' X
                If TabPages.Count > 0 Then
                    bEnabled = TabPages.Item(SelectedIndex).CanClose
                Else
                    bEnabled = False
                End If
        End Select

        ' The sunken look needs the button to be both pressed and still under the pointer, so
        ' dragging off shows it raised again.
        Dim IsBnDn As Boolean = (mPressButton = lGlyph) And (mTrackButton = lGlyph)

        ' Draw the button edges
        Dim backRc As RectangleF = tR
        ' The glyph area sits 2 pixels inside the button, and a pressed button moves it down
        ' and right by 1 pixel.
        backRc.Inflate(-2, -2)
        If bEnabled Then
            If IsBnDn Then
                Dim clr As Pen = New Pen(SystemColors.ControlDark)
                g.DrawLine(clr, tR.Left, tR.Top, tR.Left, tR.Bottom - 1)
                g.DrawLine(clr, tR.Left, tR.Top, tR.Right - 1, tR.Top)
                clr.Dispose()
                clr = New Pen(SystemColors.ControlLight)
                g.DrawLine(clr, tR.Right - 1, tR.Bottom - 1, tR.Right - 1, tR.Top + 1)
                g.DrawLine(clr, tR.Right - 1, tR.Bottom - 1, tR.Left + 1, tR.Bottom - 1)
                clr.Dispose()
                backRc.Offset(1, 1)
            Else
                ' Hover shows raised edges, light at the top and left and dark at the bottom
                ' and right, the reverse of the pressed look.
                If mTrackButton = lGlyph Then
                    Dim clr As Pen = New Pen(SystemColors.ControlLight)
                    g.DrawLine(clr, tR.Left, tR.Top, tR.Left, tR.Bottom - 1)
                    g.DrawLine(clr, tR.Left, tR.Top, tR.Right - 1, tR.Top)
                    clr.Dispose()
                    clr = New Pen(SystemColors.ControlDark)
                    g.DrawLine(clr, tR.Right - 1, tR.Bottom - 1, tR.Right - 1, tR.Top + 1)
                    g.DrawLine(clr, tR.Right - 1, tR.Bottom - 1, tR.Left + 1, tR.Bottom - 1)
                    clr.Dispose()
                End If
            End If
        End If

        ' Draw the glyph
        Dim f As Font
        ' All glyphs use the Marlett symbol font; the close glyph is drawn at size 8, the
        ' scroll glyphs at 10.
        If lGlyph = 3 Then
            f = New Font("Marlett", 8)
        Else
            f = New Font("Marlett", 10)
        End If
        Dim brush As System.Drawing.Brush

        ' Disabled glyphs use the lighter ControlDark colour.
        If bEnabled Then
            brush = New SolidBrush(SystemColors.ControlDarkDark)
        Else
            brush = New SolidBrush(SystemColors.ControlDark)
        End If
        Select Case (lGlyph)
            Case 1 ' Left
                g.DrawString("3", f, brush, backRc, StringFormat.GenericDefault)

            Case 2 ' Right
                g.DrawString("4", f, brush, backRc, StringFormat.GenericDefault)

            Case 3 ' X
                g.DrawString("r", f, brush, backRc, StringFormat.GenericDefault)
        End Select
        brush.Dispose()
        f.Dispose()
    End Sub

#Region "Tab Control Host Page class"
    ''' <summary>
    ''' A double-buffered panel that hosts the pages; each resize stretches every child to its
    ''' own size, so the visible page always fills it.
    ''' </summary>
    Protected Class HostPage
        Inherits System.Windows.Forms.Panel

        Public Sub New()
            MyBase.New()
            Me.SetStyle(System.Windows.Forms.ControlStyles.DoubleBuffer, True)
            Me.SetStyle(System.Windows.Forms.ControlStyles.AllPaintingInWmPaint, True)
            Me.SetStyle(System.Windows.Forms.ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnResize(ByVal eventargs As System.EventArgs)
            Dim ctrl As System.Windows.Forms.Control

            For Each ctrl In Controls
                ' Only the size is set here; AddTabPage placed each page at (0, 0).
                ctrl.Size = Size
            Next
            MyBase.OnResize(eventargs)
        End Sub
    End Class
#End Region

    Private mPos As TabPositionEnum

    Private mBackColorTabArea As System.Drawing.Color = System.Drawing.Color.FromArgb(233, 231, 227)
    Private mForeColorInactive As System.Drawing.Color = System.Drawing.SystemColors.ControlDark
    Private mForeColorHot As System.Drawing.Color = System.Drawing.Color.Blue

    Private mTabHeight As Integer = 32

    Private mBorderStyle As BorderStyleConstants = BorderStyleConstants.bsSingle

    Private mPageOffsetLeft As Integer = 0
    Private mPageOffsetTop As Integer = 0
    Private mPageOffsetRight As Integer = 0
    Private mPageOffsetBottom As Integer = 0

    Private mShowCloseButton As Boolean = False
    Private mHoverSelect As Boolean = False
    Private mHotTrack As Boolean = False

    ''' <summary>
    ''' 0 means no button is pressed; otherwise it holds the button number from InternalHitTest.
    ''' </summary>
    Private mPressButton As Integer = 0
    Private mTrackButton As Integer = 0
    ''' <summary>
    ''' -1 means no tab has been hovered yet.
    ''' </summary>
    Private mTrackTab As Integer = -1
    ''' <summary>
    ''' Index of the first page the strip draws, changed only by the scroll buttons.
    ''' </summary>
    Private mScrollValue As Integer = 0
    ''' <summary>
    ''' Set during paint when a tab did not fit; it enables the right button and its scroll
    ''' action.
    ''' </summary>
    Private mScrollRightOK As Boolean = False

    Public Sub New()
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Outside this branch mDrawRects stays Nothing until the first paint, and IsInTab
        ' returns -1 until then.
        If MyBase.DesignMode Then
            mDrawRects = New System.Collections.ArrayList()
        End If

        ' All painting goes through OnPaint with double buffering, since the strip repaints on
        ' every hover change.
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
    End Sub

End Class
