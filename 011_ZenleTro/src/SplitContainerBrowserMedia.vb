' Adds custom splitter behaviour to a DevExpress split container: a custom view info widens the
' splitter button's hit area, limits the split range, and reports a zero splitter size while a
' drag is running. Dragging is tracked by the control itself. A left-button mouse move with a
' split cursor starts or continues a drag and moves the splitter live. Mouse up, leave, enter,
' down or double-click ends it, puts the splitter back at the last live position, lays out the
' panels again and raises SplitterDragStop. Clicking the splitter button toggles Collapsed.
Namespace Controls
Public Class SplitContainerBrowserMedia
    Inherits DevExpress.XtraEditors.SplitContainerControl
    Public Class SplitContainerViewInfoEx
        Inherits DevExpress.XtraEditors.Drawing.SplitContainerViewInfo
        Dim _SplitContainerControlEx As SplitContainerBrowserMedia

        Public Sub New(ByVal container As SplitContainerBrowserMedia)
            MyBase.New(container)
            _SplitContainerControlEx = container
        End Sub

        Protected Overrides Function GetSplitterSize() As Integer
            ' Reports a zero splitter size during a drag, so layout done while dragging leaves no
            ' room for the splitter bar.
            If _SplitContainerControlEx.SplitterDragging Then Return 0
            Return MyBase.GetSplitterSize
        End Function

        Public Function GetHelper() As DevExpress.XtraEditors.Drawing.SplitContainerViewInfo.SplitHelper
            Return Me.Helper
        End Function

        Public Function GetSplitRange() As DevExpress.XtraEditors.Drawing.SplitRange
            Dim ret As New DevExpress.XtraEditors.Drawing.SplitRange
            ' An empty client area gives a default range. Otherwise the minimum is at least 20,
            ' and a MaxSize below 1 means a maximum of 10000.
            If ClientRectangle.IsEmpty Then Return ret
            ret.Min = _SplitContainerControlEx.MinSize
            ret.Max = _SplitContainerControlEx.MaxSize

            If ret.Min < 20 Then ret.Min = 20
            If ret.Max < 1 Then ret.Max = 10000
            Return ret
        End Function
        Protected Overrides Sub UpdatePanelBounds()
            MyBase.UpdatePanelBounds()
            ' Grows the button rectangle by 5 pixels on each side across the splitter, making it
            ' 10 pixels larger in total, so MouseInButton is hit more easily.
            If _SplitContainerControlEx.Horizontal Then
                Me.Splitter.Button = New System.Drawing.Rectangle(Me.Splitter.Button.X, Me.Splitter.Button.Y - 5, Me.Splitter.Button.Width, Me.Splitter.Button.Height + 10)
            Else
                Me.Splitter.Button = New System.Drawing.Rectangle(Me.Splitter.Button.X - 5, Me.Splitter.Button.Y, Me.Splitter.Button.Width + 10, Me.Splitter.Button.Height)
            End If
        End Sub

    End Class

    Private _ContainerInfoEx As SplitContainerViewInfoEx
    Private _LastSplitterPosition As Integer
    Private _SplitterDragging As Boolean
#Region "MinMax Size"
    Private _MinSize As Integer
    Private _MaxSize As Integer

    Public ReadOnly Property SplitterDragging As Boolean
        Get
            Return _SplitterDragging
        End Get
    End Property

    Public Property MinSize As Integer
        Get
            Return _MinSize
        End Get
        Set(value As Integer)
            _MinSize = value
            ' Setting a positive minimum also moves the splitter straight to that position.
            If value > 0 Then SplitterPosition = value
        End Set
    End Property

    Property MaxSize As Integer
        Get
            Return _MaxSize
        End Get
        Set(value As Integer)
            _MaxSize = value
            ' Pulls the splitter back only when it currently lies past the new positive maximum.
            If value > 0 And SplitterPosition > value Then SplitterPosition = value
        End Set
    End Property

    ReadOnly Property ContainerInfoEx As SplitContainerViewInfoEx
        Get
            Return _ContainerInfoEx
        End Get
    End Property

    Protected Overrides Function CreateContainerInfo() As DevExpress.XtraEditors.Drawing.SplitContainerViewInfo
        ' The base class calls this to build its view info; keeping the instance gives
        ' ContainerInfoEx access to the custom helper and range.
        _ContainerInfoEx = New SplitContainerViewInfoEx(Me)
        Return _ContainerInfoEx
    End Function

#End Region

    Public Event SplitterDragStart(ByVal e As MouseEventArgs)
    Public Event SplitterDragStop()
    Private Function IsCursorResizing() As Boolean
        If System.Windows.Forms.Cursor.Current Is System.Windows.Forms.Cursors.VSplit Or System.Windows.Forms.Cursor.Current Is System.Windows.Forms.Cursors.HSplit Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Does nothing unless a drag is active, so the many callers can call it without checks.
    ''' </summary>
    Private Sub EndResize()
        If _SplitterDragging Then
            _SplitterDragging = False
            SplitterPosition = _LastSplitterPosition
            LayoutPanels()
            RaiseEvent SplitterDragStop()
        End If
    End Sub

    Protected Overrides Sub OnInvalidated(ByVal e As System.Windows.Forms.InvalidateEventArgs)
        MyBase.OnInvalidated(e)
        ' After every invalidation the splitter is drawn in the Hot state.
        Me.ContainerInfo.Splitter.Info.State = DevExpress.Utils.Drawing.ObjectState.Hot
    End Sub

    Protected Overrides Sub OnMouseDoubleClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDoubleClick(e)
        EndResize()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        If _SplitterDragging Then
            ' While dragging, the base mouse-up is skipped; the base split is stopped first, and
            ' then EndResize applies the position.
            Me._ContainerInfoEx.Splitter.StopSplit(False)
            EndResize()
        Else
            MyBase.OnMouseUp(e)
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)
        CheckCollapsedCursor()
        ' The drag state is tracked from the current cursor shape and the left button. Any move
        ' that fails this test ends a running drag.
        If IsCursorResizing() And e.Button = System.Windows.Forms.MouseButtons.Left And Not Me.DesignMode Then

            MyBase.OnMouseMove(e)
            If Not _SplitterDragging Then
                _SplitterDragging = True
                RaiseEvent SplitterDragStart(e)
            End If
            _LastSplitterPosition = LiveUpdate(e.Location)
        Else
            EndResize()
        End If
    End Sub

    Public Function LiveUpdate(ByVal point As System.Drawing.Point) As Integer
        Dim rect As Rectangle = MyBase.DisplayRectangle
        Dim splitRangeValue As DevExpress.XtraEditors.Drawing.SplitRange = Me.ContainerInfoEx.GetSplitRange

        Dim newPos As Integer

        ' Unless Panel2 is fixed, the position is measured from the near edge. With Panel2 fixed
        ' it is measured from the far edge: a far edge at 500 and a point at 120 give 380. The
        ' result then passes through the range's CheckPosition.
        If Me.FixedPanel <> DevExpress.XtraEditors.SplitFixedPanel.Panel2 Then
            newPos = Me.ContainerInfoEx.GetHelper().GetNear(point) - Me.ContainerInfoEx.GetHelper().GetNear(rect)
        Else
            newPos = Me.ContainerInfoEx.GetHelper().GetFar(rect) - Me.ContainerInfoEx.GetHelper().GetNear(point)
        End If
        SplitterPosition = splitRangeValue.CheckPosition(newPos)
        Return SplitterPosition
    End Function


    Private Sub CheckCollapsedCursor()
        ' Shows a hand cursor while the mouse is over the splitter button.
        If ContainerInfoEx.Splitter.MouseInButton Then
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Hand
        End If
    End Sub


    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        EndResize()
        If Me.ContainerInfoEx.Splitter.MouseInButton Then
            If Me.Collapsed Then
                Me.Collapsed = False
            Else
                Me.Collapsed = True
            End If
        Else
            ' While collapsed, a press outside the button is not passed to the base control, so no
            ' split can start.
            If Collapsed Then Return
            MyBase.OnMouseDown(e)
        End If

    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        EndResize()
        MyBase.OnMouseLeave(e)
    End Sub
    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        EndResize()
        MyBase.OnMouseEnter(e)
    End Sub

End Class
End Namespace
