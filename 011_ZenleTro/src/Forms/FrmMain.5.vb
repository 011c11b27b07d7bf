' Main ribbon form behaviour: a WndProc override that drops one system message, a ProcessCmdKey
' override that sends focus to the open page editor's browser, ribbon page switching that brings
' the matching dock panel to the front, language menu items, and a link command. The editor
' handlers all read the shared BaseForm.CurrentFrmPageEdit and do nothing when it is Nothing. Two
' serializable classes describe dock panel layout as a tree.
Imports zenleTro.Tools.Common
Imports zenleTro.Modules
Imports DevExpress.XtraBars.Docking

Namespace Forms
Partial Friend NotInheritable Class FrmMain
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    '****************************************************************************'
    '* Appel direct WndProc pour contourner problème sous W10 avec ShowDialog *'
    <DebuggerStepThrough()>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Any exception from the base handler is swallowed so that the hook call below still runs.
        Try
            If m.Msg = &H112 Then
                ' A message with Msg &H112 and WParam 61696 returns here, so it skips both the
                ' base handler and the hook.
                If m.WParam = 61696 Then Return
            End If
            MyBase.WndProc(m)
        Catch ex As Exception

        End Try
        Try
            ' The hook is called only once the window handle exists, which avoids passing messages
            ' that arrive during handle creation.
            If Me.IsHandleCreated Then
                Tools.Common.HookWinMessage.HandleWndProcMainForm(m)
            End If
        Catch ex As Exception

        End Try

    End Sub

    '***********************************************'
    '* Surcharge de ProcessCmdKey pour l'éditeur *'
    '* Reporte la touche dans le WebBrowser par défaut *'
    <DebuggerStepThrough()>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' A key aimed at the main form's own handle while an editor page is open is not processed
        ' by the form. Focus moves to the editor browser, and returning True marks the key as
        ' handled.
        If msg.HWnd = Handle AndAlso BaseForm.CurrentFrmPageEdit IsNot Nothing Then
            BaseForm.CurrentFrmPageEdit.BrowserEditor.Focus()
            Return True
        Else
            Return MyBase.ProcessCmdKey(msg, keyData)
        End If
    End Function

#Region " 1) Enums "

    Private Sub TimerError_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerError.Tick
        oeBug.ShowLastTimer(Me.TimerError)
    End Sub

#End Region

#Region " 16) Preferences "

    Private Sub BSIAppLanguagesFR_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles BSIAppLanguagesFR.ItemClick
        ' The culture is set and the message is shown only when the language actually changes.
        ' Choosing "fr" again does nothing.
        If Not ApplicationConfig.Culture.Equals("fr") Then
            ApplicationConfig.Culture = "fr"
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0194, ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub

    Private Sub BSIAppLanguagesEN_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) _
    Handles BSIAppLanguagesEN.ItemClick
        ' This mirrors the French handler: it acts only when the culture is not already "en".
        If Not ApplicationConfig.Culture.Equals("en") Then
            ApplicationConfig.Culture = "en"
            ModMsgBox.OEMsgBox(My.Resources.Text.MsgBox._0194, ModMsgBox.MsgBoxType.Info, "")
        End If
    End Sub

#End Region

#Region " 17) Ruban principal "

    ''' <summary>
    ''' This is a plain wrapper over _IsEditMode, with no validation and no change notification.
    ''' </summary>
    Friend Property IsEditMode As Boolean
        Get
            Return Me._IsEditMode
        End Get
        Set
            Me._IsEditMode = Value
        End Set
    End Property


    Private Sub RibbonControl_SelectedPageChanged(sender As Object, e As EventArgs) Handles RibbonControl.SelectedPageChanged

        ' With no editor open, the method returns early, so the browser focus call at the end is
        ' skipped too.
        If BaseForm.CurrentFrmPageEdit Is Nothing Then Return

        ' The choice depends on the page Name strings. A page with any other name goes straight to
        ' the browser focus call.
        Select Case RibbonControl.SelectedPage.Name

            ' Page d'éléments / Page de contenu
            Case "RPPage", "RPSite"

                ' Affichage de la page Element
                If Me.PanelIsVisible(DockPaneElements) Then
                    ' On affiche le volet Element, s'il est ouvert
                    DockPaneElements.DockManager.ActivePanel = DockPaneElements
                End If

            Case "RPStyles"

                ' On mémorise
                Me._OldElementRP = Me.RPStyles

                If Me.PanelIsVisible(Me.DockPanelStyles) Then
                    ' The Styles panel is activated through the DockManager owned by
                    ' DockPaneElements, which the panels share.
                    Me.DockPaneElements.DockManager.ActivePanel = Me.DockPanelStyles
                End If

            Case "RPSelection"

                ' On mémorise
                If Me.RPStyles.Visible Then
                    ' RPSelection is recorded only while RPStyles is visible, so _OldElementRP
                    ' otherwise keeps its previous page.
                    Me._OldElementRP = Me.RPSelection
                End If

                'Affichage de la page Selection
                If Me.PanelIsVisible(Me.DockPanelProperty) Then
                    ' On affiche la propriété, si elle est ouverte
                    Me.DockPaneElements.DockManager.ActivePanel = DockPanelProperty

                End If

        End Select

        ' Focus sur le navigateur
        BaseForm.CurrentFrmPageEditSetBrowserFocus()

    End Sub

#End Region

#Region " 26) Autres "

    Private Sub BBIAppLike_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles BBIAppLike.ItemClick
        ' Process.Start opens whatever URL GetExternalUrl returns for the "like" key.
        System.Diagnostics.Process.Start(Tools.Path.GetExternalUrl("like"))
    End Sub

#End Region


#Region " 1) Gestion des Dock Panels "

    <Serializable()>
    Private Class DockManagerState
        Public DockPanel As New Dictionary(Of String, DockPanelState)
    End Class

    <Serializable()>
    Private Class DockPanelState
        ''' <summary>
        ''' Child panel states are held by string key, so a DockPanelState can nest other states and
        ''' form a tree.
        ''' </summary>
        Public DockPanel As New Dictionary(Of String, DockPanelState)
        Public Dock As DockingStyle
        Public Size As Size
        Public FloatLocation As Point
        Public FloatSize As Size
        Public OriginalSize As Size
        Public Bounds As Rectangle
    End Class

#End Region

End Class
End Namespace
