''' <summary>
''' Keeps track of the page editor or viewer that is currently active. At most one of the two is
''' set.
''' </summary>
Module BaseForm

    ''' <summary>
    ''' Writing these fields directly skips the ribbon updates and the mutual clearing done by
    ''' the properties.
    ''' </summary>
    Friend _CurrentFrmPageEdit As Forms.FrmPageEdit
    Friend _CurrentFrmPageView As Forms.FrmPageView

    Friend Property CurrentFrmPageEdit As Forms.FrmPageEdit
        Get
            Return _CurrentFrmPageEdit
        End Get
        Set(ByVal value As Forms.FrmPageEdit)
            _CurrentFrmPageEdit = value
            ' Setting an editor clears the viewer, so the two are never current at the same
            ' time.
            _CurrentFrmPageView = Nothing
            ' Selection is started only for a real editor. Setting Nothing just reloads the
            ' ribbon pages.
            If _CurrentFrmPageEdit IsNot Nothing Then Forms.Main.RibbonCore.RPPage.All.StartSelect()
            My.Forms.FrmMain.LoadRP()
        End Set
    End Property

    Friend Property CurrentFrmPageView As Forms.FrmPageView
        Get
            Return _CurrentFrmPageView
        End Get
        Set(ByVal value As Forms.FrmPageView)
            _CurrentFrmPageView = value
            ' Setting a viewer clears the editor, and the ribbon is rebuilt for the viewer.
            _CurrentFrmPageEdit = Nothing
            My.Forms.FrmMain.LoadRP()
        End Set
    End Property

End Module
