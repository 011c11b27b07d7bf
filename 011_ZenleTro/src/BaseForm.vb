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

    ''' <summary>
    ''' The main window, set by its Load handler; before that, the framework's main form (its
    ''' default instance), which start-up already skins.
    ''' </summary>
    Private _CurrentFrmMain As Forms.FrmMain
    Friend Property CurrentFrmMain As Forms.FrmMain
        Get
            Return If(_CurrentFrmMain, My.Forms.FrmMain)
        End Get
        Set(value As Forms.FrmMain)
            _CurrentFrmMain = value
        End Set
    End Property

    ''' <summary>
    ''' The project dialogs are made on first use and made again once disposed, so every caller
    ''' shares one open instance.
    ''' </summary>
    Private _CurrentFrmOpenProject As Forms.FrmOpenProject
    Friend ReadOnly Property CurrentFrmOpenProject As Forms.FrmOpenProject
        Get
            If _CurrentFrmOpenProject Is Nothing OrElse _CurrentFrmOpenProject.IsDisposed Then _CurrentFrmOpenProject = New Forms.FrmOpenProject
            Return _CurrentFrmOpenProject
        End Get
    End Property

    ''' <summary>
    ''' Set to Nothing when a project starts, so the next use builds a library for that project.
    ''' </summary>
    Private _CurrentFrmLibrary As Forms.FrmLibrary
    Friend Property CurrentFrmLibrary As Forms.FrmLibrary
        Get
            If _CurrentFrmLibrary Is Nothing OrElse _CurrentFrmLibrary.IsDisposed Then _CurrentFrmLibrary = New Forms.FrmLibrary
            Return _CurrentFrmLibrary
        End Get
        Set(value As Forms.FrmLibrary)
            _CurrentFrmLibrary = value
        End Set
    End Property

    ''' <summary>
    ''' The new-project dialog that is open, if any; the ribbon brings it forward instead of opening
    ''' a second one.
    ''' </summary>
    Friend CurrenFrmNewProject As Forms.FrmNewProject

    ''' <summary>
    ''' The element finder of the page script, made on first use; its caches are refreshed by page
    ''' saves only once it exists (FrmFindElementIsCreate).
    ''' </summary>
    Private _CurrentFrmFindElement As FrmFindElement
    Friend ReadOnly Property CurrentFrmFindElement As FrmFindElement
        Get
            If _CurrentFrmFindElement Is Nothing OrElse _CurrentFrmFindElement.IsDisposed Then _CurrentFrmFindElement = New FrmFindElement
            Return _CurrentFrmFindElement
        End Get
    End Property

    Friend ReadOnly Property FrmFindElementIsCreate As Boolean
        Get
            Return _CurrentFrmFindElement IsNot Nothing AndAlso Not _CurrentFrmFindElement.IsDisposed
        End Get
    End Property

    ''' <summary>
    ''' The HTML block editor of the property grid, made on first use.
    ''' </summary>
    Private _CurrentFrmHTML As FrmHTML
    Friend ReadOnly Property CurrentFrmHTML As FrmHTML
        Get
            If _CurrentFrmHTML Is Nothing OrElse _CurrentFrmHTML.IsDisposed Then _CurrentFrmHTML = New FrmHTML
            Return _CurrentFrmHTML
        End Get
    End Property

    ''' <summary>
    ''' Gives the keyboard focus back to the browser of the current page editor.
    ''' </summary>
    Friend Sub CurrentFrmPageEditSetBrowserFocus()
        If _CurrentFrmPageEdit IsNot Nothing AndAlso _CurrentFrmPageEdit.BrowserEditor IsNot Nothing Then
            _CurrentFrmPageEdit.BrowserEditor.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Shows the code editor of the current page in the main window's code panel.
    ''' </summary>
    Friend Sub LoadDockPanelCode()
        If _CurrentFrmPageEdit Is Nothing Then Exit Sub
        Dim codeEditor As Controls.CtlCodePageEditor = _CurrentFrmPageEdit.CtlCodePageEditor
        If Not CurrentFrmMain.DockPanelCode.Controls.Contains(codeEditor) Then
            CurrentFrmMain.DockPanelCode.Controls.Clear()
            CurrentFrmMain.DockPanelCode.Controls.Add(codeEditor)
        End If
        codeEditor.Activate()
    End Sub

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
            If _CurrentFrmPageEdit IsNot Nothing Then Forms.RibbonCore.RPPage.All.StartSelect()
            ' The ribbon tabs and side panels follow the new editor; Nothing hides the page tabs.
            CurrentFrmMain.LoadCurrentSelection()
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
            CurrentFrmMain.LoadCurrentSelection()
        End Set
    End Property

End Module
