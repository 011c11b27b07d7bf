' A user control edits the four sides of a CssSpacing, each with a value and an auto flag, and has
' "all" editors that set every side at once. UpdateValue pushes the model into the editors. Any
' user edit goes through SaveValue, which copies every editor back into the same CssSpacing
' instance, refreshes the "all" editors and raises NewValue. The shared _LockEventValueChanged
' flag separates programmatic editor changes from user changes, so the control does not save again
' while it is refreshing itself.
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Controls
Friend NotInheritable Class CtlStyleSpacing
    ''' <summary>
    ''' Raised after each user-driven save, passing the very instance held in _CssSpacing.
    ''' </summary>
    Public Event NewValue(cssSpacing As CssSpacing)
    Private _CssSpacing As CssSpacing = New CssSpacing
    ''' <summary>
    ''' While True, change handlers skip SaveValue, so programmatic edits neither write back to the
    ''' model nor raise NewValue.
    ''' </summary>
    Private _LockEventValueChanged As Boolean

#Region "Properties"

    Friend Property CssSpacing() As CssSpacing
        Get
            Return _CssSpacing
        End Get
        Set(value As CssSpacing)
            ' Replacing the instance only refreshes the editors; NewValue is not raised here
            ' because UpdateValue holds the lock.
            _CssSpacing = value
            UpdateValue()
        End Set
    End Property

#End Region


#Region "Ctor"

    Public Sub New()

        ' Cet appel est requis par le concepteur.
        InitializeComponent()
        ' Fills the editors from the default CssSpacing created by the field initializer.
        UpdateValue()
    End Sub

#End Region

#Region "Control"

    Private Sub SpinTop_EditValueChanged(sender As Object, e As EventArgs) Handles SpinTop.EditValueChanged
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinBottom_EditValueChanged(sender As Object, e As EventArgs) Handles SpinBottom.EditValueChanged
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinLeft_EditValueChanged(sender As Object, e As EventArgs) Handles SpinLeft.EditValueChanged
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinRight_EditValueChanged(sender As Object, e As EventArgs) Handles SpinRight.EditValueChanged
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SaveValue()
        _CssSpacing.Top.Value = CStr(SpinTop.EditValue)
        _CssSpacing.Bottom.Value = CStr(SpinBottom.EditValue)
        _CssSpacing.Left.Value = CStr(SpinLeft.EditValue)
        _CssSpacing.Right.Value = CStr(SpinRight.EditValue)

        _CssSpacing.Top.Auto = SpinTopAuto.Checked
        _CssSpacing.Left.Auto = SpinLeftAuto.Checked
        _CssSpacing.Right.Auto = SpinRightAuto.Checked
        _CssSpacing.Bottom.Auto = SpinBottomAuto.Checked

        ' Recomputes the "all" editors from the saved sides. For example, top, bottom and left at
        ' 10 with right at 5 clears SpinAll.
        UpdateSpinAll()
        UpdateSpinAllAuto()

        RaiseEvent NewValue(_CssSpacing)
    End Sub

    Private Sub UpdateSpinAll()
        ' Without the lock, setting SpinAll would fire SpinAll_EditValueChanged and push its
        ' value, possibly Nothing, onto all four sides.
        _LockEventValueChanged = True
        ' The three chained comparisons together imply all four values are equal; And evaluates
        ' every operand.
        If _CssSpacing.Top.Value = _CssSpacing.Bottom.Value And _CssSpacing.Left.Value = _CssSpacing.Top.Value And _CssSpacing.Right.Value = _CssSpacing.Left.Value Then
            SpinAll.EditValue = _CssSpacing.Top.Value
        Else
            SpinAll.EditValue = Nothing
        End If
        ' The lock is cleared unconditionally, so calling this while another method still holds
        ' the lock would release it early.
        _LockEventValueChanged = False
    End Sub

    Private Sub UpdateSpinAllAuto()
        _LockEventValueChanged = True
        ' Checked only when every side is auto. One side off leaves the box unchecked even if the
        ' other three are auto.
        If _CssSpacing.Top.Auto And _CssSpacing.Left.Auto And _CssSpacing.Bottom.Auto And _CssSpacing.Right.Auto Then
            SpinAllAuto.Checked = True
        Else
            SpinAllAuto.Checked = False
        End If
        _LockEventValueChanged = False
    End Sub

    Private Sub UpdateValue()
        _LockEventValueChanged = True

        SpinTop.EditValue = _CssSpacing.Top.Value
        SpinBottom.EditValue = _CssSpacing.Bottom.Value
        SpinLeft.EditValue = _CssSpacing.Left.Value
        SpinRight.EditValue = _CssSpacing.Right.Value

        ' The per-side auto handlers still toggle Enabled on their editor here; only their save is
        ' suppressed.
        SpinTopAuto.Checked = _CssSpacing.Top.Auto
        SpinBottomAuto.Checked = _CssSpacing.Bottom.Auto
        SpinLeftAuto.Checked = _CssSpacing.Left.Auto
        SpinRightAuto.Checked = _CssSpacing.Right.Auto

        ' Released before the two refresh calls because each of them sets and clears the lock
        ' itself.
        _LockEventValueChanged = False

        UpdateSpinAll()
        UpdateSpinAllAuto()
    End Sub

    Private Sub SpinAll_EditValueChanged(sender As Object, e As EventArgs) Handles SpinAll.EditValueChanged
        If Not _LockEventValueChanged Then
            ' Locked so the four side handlers do not each save; a single SaveValue follows.
            _LockEventValueChanged = True
            SpinTop.EditValue = SpinAll.EditValue
            SpinBottom.EditValue = SpinAll.EditValue
            SpinLeft.EditValue = SpinAll.EditValue
            SpinRight.EditValue = SpinAll.EditValue
            _LockEventValueChanged = False

            SaveValue()
        End If
    End Sub

    Private Sub SpinTopAuto_CheckedChanged(sender As Object, e As EventArgs) Handles SpinTopAuto.CheckedChanged
        ' Auto disables the numeric editor but keeps its value, which is still saved alongside the
        ' flag.
        If SpinTopAuto.Checked Then
            SpinTop.Enabled = False
        Else
            SpinTop.Enabled = True
        End If
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinBottomAuto_CheckedChanged(sender As Object, e As EventArgs) Handles SpinBottomAuto.CheckedChanged
        If SpinBottomAuto.Checked Then
            SpinBottom.Enabled = False
        Else
            SpinBottom.Enabled = True
        End If
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinLeftAuto_CheckedChanged(sender As Object, e As EventArgs) Handles SpinLeftAuto.CheckedChanged
        If SpinLeftAuto.Checked Then
            SpinLeft.Enabled = False
        Else
            SpinLeft.Enabled = True
        End If
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinRightAuto_CheckedChanged(sender As Object, e As EventArgs) Handles SpinRightAuto.CheckedChanged
        If SpinRightAuto.Checked Then
            SpinRight.Enabled = False
        Else
            SpinRight.Enabled = True
        End If
        If Not _LockEventValueChanged Then SaveValue()
    End Sub

    Private Sub SpinAllAuto_CheckedChanged(sender As Object, e As EventArgs) Handles SpinAllAuto.CheckedChanged
        ' The enabled state is updated even under the lock, so refreshes from UpdateSpinAllAuto
        ' keep SpinAll consistent.
        If SpinAllAuto.Checked Then
            SpinAll.Enabled = False
        Else
            SpinAll.Enabled = True
        End If

        If Not _LockEventValueChanged Then
            _LockEventValueChanged = True
            ' Each side handler still toggles its editor's Enabled while the lock blocks its save.
            SpinTopAuto.Checked = SpinAllAuto.Checked
            SpinBottomAuto.Checked = SpinAllAuto.Checked
            SpinLeftAuto.Checked = SpinAllAuto.Checked
            SpinRightAuto.Checked = SpinAllAuto.Checked
            _LockEventValueChanged = False

            SaveValue()
        End If

    End Sub

#End Region


End Class
End Namespace
