' Shows a hosted browser inside two nested splitters and draws hatched rulers along the top and
' left edges that mark a media query's preview size range. AddBrowser puts the browser into
' PanelBrowser and then loads the "DEFAULT" query. LoadMedia looks up the query's minimum and
' maximum preview sizes. LoadMediaSize copies them into the splitter limits, padding and the
' stored range fields, and then repaints. The Paint handler reads those same fields to draw each
' ruler. The splitter handlers keep the pixel-size labels in step with the browser panel.
Option Explicit On

Imports System.Drawing.Drawing2D

Imports zenleTro.WebElement.Common

Namespace Controls
Public Class CtlBrowserMedia

    ''' <summary>
    ''' Used both as the thickness of each painted ruler and as the padding that leaves room for it.
    ''' </summary>
    Private Const RuleSize As Integer = 15 ' Size of the rule control in pixels. '
    Private _MediaKey As String
    Private _MinSize As Size
    Private _MaxSize As Size
    ''' <summary>
    ''' Range from the minimum to the maximum preview size on each axis, kept at zero on an axis
    ''' whose maximum is not larger than its minimum.
    ''' </summary>
    Private _DiffSize As Size


    ''' <summary>
    ''' Fills each ruler from its origin up to the minimum size.
    ''' </summary>
    Private _BrushZone As New HatchBrush(HatchStyle.DarkUpwardDiagonal, Color.LightGray, Color.Transparent)
    ''' <summary>
    ''' Fills the band from the minimum size up to the maximum size.
    ''' </summary>
    Private _BrushLimit As New HatchBrush(HatchStyle.Percent25, Color.DarkGray, Color.LightGreen)


    Friend ReadOnly Property MediaKey() As String
        Get
            Return _MediaKey
        End Get
    End Property

    Private ReadOnly Property MinSize() As Size
        Get
            Return _MinSize
        End Get
    End Property

    Private ReadOnly Property MaxSize() As Size
        Get
            Return _MaxSize
        End Get
    End Property

    Private ReadOnly Property DiffSize() As Size
        Get
            Return _DiffSize
        End Get
    End Property


    Private Sub CtlBrowserMedia_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Friend Sub AddBrowser(browser As Object)
        PanelBrowser.Controls.Add(browser)
        ' Each added browser starts on the "DEFAULT" media query, so the splitter limits and
        ' rulers are set before the user picks another key.
        LoadMedia("DEFAULT")
    End Sub

    Private Sub SplitContainerH_SplitGroupPanelCollapsing(
        sender As Object,
        e As DevExpress.XtraEditors.SplitGroupPanelCollapsingEventArgs
    ) Handles SplitContainerH.SplitGroupPanelCollapsing
        ' On re-expanding, the splitter is placed 60 pixels short of the control's right edge,
        ' less the left ruler padding.
        If Not (e.Collapsing) Then
            SplitContainerH.SplitterPosition = Me.Width - Me.Padding.Left - 60
        End If
    End Sub

    Private Sub SplitContainerV_SplitGroupPanelCollapsing(
        sender As Object,
        e As DevExpress.XtraEditors.SplitGroupPanelCollapsingEventArgs
    ) Handles SplitContainerV.SplitGroupPanelCollapsing
        If Not (e.Collapsing) Then
            SplitContainerV.SplitterPosition = Me.Height - Me.Padding.Top - 60
        End If
    End Sub

    Friend Sub LoadMedia(mKey As String)
        _MediaKey = mKey
        Dim qM As MediaQuery = MediaQueryTools.FindMediaQuery(MediaKey)
        ' The query's preview sizes drive everything else, and this step also repaints, so any
        ' call to LoadMedia redraws the rulers.
        LoadMediaSize(qM.PreviewMinSize, qM.PreviewMaxSize)
    End Sub

    Private Sub LoadMediaSize(
        minSize As Size,
        maxSize As Size
    )
        _MinSize = minSize
        _MaxSize = maxSize
        Dim PaddingWidth As Integer = RuleSize
        Dim PaddingHeight As Integer = RuleSize
        Dim diffWidth As Integer = 0
        Dim diffHeigth As Integer = 0
        ' A zero minimum and zero maximum width means the query sets no width limit. The top
        ' ruler's padding is dropped and the second panel collapses so the browser gets the full
        ' width. Example: min 320 and max 768 give diffWidth 448, while a max below the min leaves
        ' it at 0.
        If (minSize.Width = 0 And maxSize.Width = 0) Then
            PaddingHeight = 0
            SplitContainerH.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
            SplitContainerH.Collapsed = True
        Else
            If (maxSize.Width > minSize.Width) Then diffWidth = maxSize.Width - minSize.Width
            SplitContainerH.Collapsed = False
            SplitContainerH.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.None
        End If
        ' The same rule applies to heights, and it removes the left ruler's padding.
        If (minSize.Height = 0 And maxSize.Height = 0) Then
            PaddingWidth = 0
            SplitContainerV.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.Panel2
            SplitContainerV.Collapsed = True
        Else
            If (maxSize.Height > minSize.Height) Then diffHeigth = maxSize.Height - minSize.Height
            SplitContainerV.Collapsed = False
            SplitContainerV.CollapsePanel = DevExpress.XtraEditors.SplitCollapsePanel.None
        End If
        SplitContainerH.MinSize = minSize.Width
        SplitContainerH.MaxSize = maxSize.Width
        SplitContainerV.MinSize = minSize.Height
        SplitContainerV.MaxSize = maxSize.Height

        ' The left padding holds the height ruler and the top padding holds the width ruler, which
        ' is why each axis clears the opposite padding value.
        Me.Padding = New Padding(PaddingWidth, PaddingHeight, 0, 0)

        _DiffSize = New Size(diffWidth, diffHeigth)

        ' Refresh repaints at once so the rulers match the new sizes.
        Me.Refresh()

    End Sub

    Private Sub PaintTopRule(graphics As System.Drawing.Graphics)

        ' With no minimum and no range there is no width limit to show, and no top ruler is drawn.
        If MinSize.Width = 0 And DiffSize.Width = 0 Then Return

        If (MinSize.Width > 0) Then
            graphics.FillRectangle(_BrushZone, Me.Padding.Left, 0, MinSize.Width, RuleSize)
        End If

        If (DiffSize.Width > 0) Then
            ' Example: Padding.Left 15, min 320 and diff 448 give a zone from x=15 to 335 and a
            ' limit band from 335 to 783.
            graphics.FillRectangle(_BrushLimit, MinSize.Width + Me.Padding.Left, 0, DiffSize.Width, RuleSize)
        Else
            ' With no range, the limit band runs from the minimum for the control's full width,
            ' which means everything past the minimum.
            graphics.FillRectangle(_BrushLimit, MinSize.Width + Me.Padding.Left, 0, Me.Width, RuleSize)
        End If

    End Sub

    Private Sub PaintLeftRule(graphics As System.Drawing.Graphics)

        If MinSize.Height = 0 And DiffSize.Height = 0 Then Return

        If (MinSize.Height > 0) Then
            graphics.FillRectangle(_BrushZone, 0, Me.Padding.Top, RuleSize, MinSize.Height)
        End If

        If (DiffSize.Height > 0) Then
            graphics.FillRectangle(_BrushLimit, 0, MinSize.Height + Me.Padding.Top, RuleSize, DiffSize.Height)
        Else
            graphics.FillRectangle(_BrushLimit, 0, MinSize.Height + Me.Padding.Top, RuleSize, Me.Height)
        End If

    End Sub


    Private Sub CtlBrowserMedia_Paint(sender As Object, e As PaintEventArgs) Handles MyBase.Paint

        PaintTopRule(e.Graphics)
        PaintLeftRule(e.Graphics)

    End Sub

    Private Sub SplitContainerH_DragStop() Handles SplitContainerV.SplitterDragStop, SplitContainerH.SplitterDragStop
    End Sub

    Private Sub SplitContainerH_SplitterMoved(sender As Object, e As EventArgs) Handles SplitContainerH.SplitterMoved
        ' The labels show the browser panel's current pixel size, and Update paints any
        ' invalidated area straight away.
        LabelWidth.Text = String.Format("{0}px", Me.PanelBrowser.Width)
        Me.Update()
    End Sub

    Private Sub SplitContainerV_SplitterMoved(sender As Object, e As EventArgs) Handles SplitContainerV.SplitterMoved
        LabelHeight.Text = String.Format("{0}px", Me.PanelBrowser.Height)
        Me.Update()
    End Sub

End Class

End Namespace
