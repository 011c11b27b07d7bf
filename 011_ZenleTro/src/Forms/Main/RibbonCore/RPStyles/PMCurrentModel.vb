' Fills the ribbon's element-model dropdown. When the dropdown opens, it shows the selected
' model's name and image, and enables the edit and save buttons only for a model that is neither
' the default nor temporary. The button handlers pass their work to StylesUtils. BindEvents must
' run before any of this responds; Init and StartSelect do nothing.
Imports DevExpress.XtraBars
Imports zenleTro.WebElement.StylesManager

Namespace Forms.Main.RibbonCore.RPStyles

    Public Class PMCurrentModel

        ''' <summary>
        ''' These shared fields read CurrentFrmMain when the class is first used, so the main form
        ''' must exist by then.
        ''' </summary>
        Private Shared _BIElementModelName As BarStaticItem = CurrentFrmMain.BIElementModelName
        Private Shared _BBIElementModelPlusEdit As BarButtonItem = CurrentFrmMain.BBIElementModelPlusEdit
        Private Shared _BBIElementModelPlusSave As BarButtonItem = CurrentFrmMain.BBIElementModelPlusSave

        ''' <summary>
        ''' Liaison des événements et autres post traitements
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BSIElementModel.Popup, AddressOf BSIElementModel_Popup
            AddHandler CurrentFrmMain.BBIElementModelPlusSaveNew.ItemClick, AddressOf BBIElementModelPlusSaveNew_ItemClick
            AddHandler CurrentFrmMain.BBIElementModelPlusEdit.ItemClick, AddressOf BBIElementModelPlusEdit_ItemClick
            AddHandler CurrentFrmMain.BBIElementModelPlusSave.ItemClick, AddressOf BBIElementModelPlusSave_ItemClick
        End Sub

        ''' <summary>
        ''' Initialisation
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub Init()

        End Sub

        ''' <summary>
        ''' Mise à jour de l'activator du popup menu en fonction des propriétés a mettre à jour
        ''' </summary>
        ''' <remarks></remarks>
        Friend Shared Sub StartSelect()

        End Sub

#Region "BSIElementModel"

        Private Shared Sub BSIElementModel_Popup(ByVal sender As Object, ByVal e As System.EventArgs)

            Dim selectedModel As StylesSkinModel = StylesUtils.GetSelectedModel
            If Not selectedModel Is Nothing Then
                _BIElementModelName.Caption = selectedModel.FullName

                ' ToLower makes the match case-insensitive, so "Default" is also treated as the
                ' default model, which gets a fixed glyph and cannot be edited or saved.
                If selectedModel.UniqueName.ToLower.Equals("default") Then
                    _BBIElementModelPlusEdit.Enabled = False
                    _BBIElementModelPlusSave.Enabled = False
                    _BIElementModelName.Glyph = My.Resources.Image.Common.DefaultSkin48
                Else
                    If selectedModel.IsTemporary Then
                        _BBIElementModelPlusEdit.Enabled = False
                        _BBIElementModelPlusSave.Enabled = False
                    Else
                        _BBIElementModelPlusEdit.Enabled = True
                        _BBIElementModelPlusSave.Enabled = True
                    End If
                    _BIElementModelName.Glyph = selectedModel.LargeImage
                End If


            Else
                ' Only the caption is cleared here; the glyph and the enabled state of both
                ' buttons stay as the last popup left them.
                _BIElementModelName.Caption = ""
            End If


        End Sub

#End Region

        ''' <summary>
        ''' Save-new and save both call CreateElementModel, one with False and one with True.
        ''' </summary>
        Private Shared Sub BBIElementModelPlusSaveNew_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.CreateElementModel(False)
        End Sub

        Private Shared Sub BBIElementModelPlusEdit_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.EditSelectedModel()
        End Sub

        Private Shared Sub BBIElementModelPlusSave_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.CreateElementModel(True)
        End Sub
    End Class

End Namespace
