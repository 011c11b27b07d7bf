' Drives the current-model submenu of the Styles ribbon. When the submenu opens, it shows the
' selected model's name and image and enables or disables the edit and save buttons to suit that
' model. The three buttons pass straight through to StylesUtils, which does the actual model work.
' Init and StartSelect have empty bodies.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement

Namespace Forms.RibbonCore.RPStyles

    Public Class PMCurrentModel

        ''' <summary>
        ''' These ribbon items are captured from CurrentFrmMain when the class is first used, so the
        ''' main form must exist by then.
        ''' </summary>
        Private Shared _BIElementModelName As BarStaticItem = CurrentFrmMain.BIElementModelName
        Private Shared _BBIElementModelPlusEdit As BarButtonItem = CurrentFrmMain.BBIElementModelPlusEdit
        Private Shared _BBIElementModelPlusSave As BarButtonItem = CurrentFrmMain.BBIElementModelPlusSave

        Friend Shared Sub BindEvents()
            AddHandler CurrentFrmMain.BSIElementModel.Popup, AddressOf BSIElementModel_Popup
            AddHandler CurrentFrmMain.BBIElementModelPlusSaveNew.ItemClick, AddressOf BBIElementModelPlusSaveNew_ItemClick
            AddHandler CurrentFrmMain.BBIElementModelPlusEdit.ItemClick, AddressOf BBIElementModelPlusEdit_ItemClick
            AddHandler CurrentFrmMain.BBIElementModelPlusSave.ItemClick, AddressOf BBIElementModelPlusSave_ItemClick
        End Sub

        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()

        End Sub
#Region "Model"
        ''' <summary>
        ''' A model whose UniqueName lower-cases to "default" (e.g. "Default") cannot be edited or
        ''' saved, and it shows the built-in default-skin image. Temporary models also get both
        ''' buttons disabled but keep their own image. When no model is selected, only the caption
        ''' is cleared, and the buttons and glyph keep their state from the previous popup.
        ''' </summary>
        Private Shared Sub BSIElementModel_Popup(ByVal sender As System.Object, ByVal e As System.EventArgs)
            Dim model As StylesSkinModel = StylesUtils.GetSelectedModel

            If model IsNot Nothing Then
                _BIElementModelName.Caption = model.FullName
                If model.UniqueName.ToLower.Equals("default") Then
                    _BBIElementModelPlusEdit.Enabled = False
                    _BBIElementModelPlusSave.Enabled = False
                    _BIElementModelName.Glyph = My.Resources.Image.Common.DefaultSkin48
                Else
                    If model.IsTemporary Then
                        _BBIElementModelPlusEdit.Enabled = False
                        _BBIElementModelPlusSave.Enabled = False
                    Else
                        _BBIElementModelPlusEdit.Enabled = True
                        _BBIElementModelPlusSave.Enabled = True
                    End If
                    _BIElementModelName.Glyph = model.LargeImage
                End If

            Else
                _BIElementModelName.Caption = ""

            End If

        End Sub

        ''' <summary>
        ''' Save-as-new and save both call CreateElementModel. They differ only by the Boolean
        ''' passed: False here, True in the save handler.
        ''' </summary>
        Private Shared Sub BBIElementModelPlusSaveNew_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.CreateElementModel(False)

        End Sub

        Private Shared Sub BBIElementModelPlusEdit_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.EditSelectedModel()

        End Sub

        Private Shared Sub BBIElementModelPlusSave_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            StylesUtils.CreateElementModel(True)

        End Sub

#End Region


    End Class

End Namespace
