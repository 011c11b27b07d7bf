' Shows the page-template ribbon group and rebuilds the template menu only when the open page uses
' the WYSIWYG editor; binding and initialisation are passed straight to PMTemplate.
Namespace Forms.RibbonCore.RPPage
    Public NotInheritable Class RPGTemplate

        Friend Shared Sub BindEvents()


            PMTemplate.BindEvents()


        End Sub


        Friend Shared Sub Init()

            PMTemplate.Init()


        End Sub


        Friend Shared Sub StartSelect()

            If CurrentFrmPageEdit.EditorType = FrmPageEdit.EnuEditorType.WYSIWYG Then
                CurrentFrmMain.RPGPageTemplate.Visible = True
            Else
                CurrentFrmMain.RPGPageTemplate.Visible = False
                Exit Sub
            End If

            PMTemplate.StartSelect()


        End Sub


    End Class


End Namespace
