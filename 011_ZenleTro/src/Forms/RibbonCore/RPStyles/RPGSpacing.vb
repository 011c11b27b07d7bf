' Forwards BindEvents and Init to PCCStyleSpacing, and on selection refreshes the margin and
' padding buttons from the selected zone and style state.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager

Namespace Forms.RibbonCore.RPStyles

    Public NotInheritable Class RPGSpacing


        Friend Shared Sub BindEvents()
            PCCStyleSpacing.BindEvents()
        End Sub

        Friend Shared Sub Init()
            PCCStyleSpacing.Init()
        End Sub

        ''' <summary>
        ''' The same helper serves both buttons. Each call passes the button to update along with
        ''' identical zone and state values, so margin and padding are refreshed independently.
        ''' </summary>
        Friend Shared Sub StartSelect()
            PCCStyleSpacing.StartSelect(CurrentFrmMain.BBIElementSpacingMargin, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
            PCCStyleSpacing.StartSelect(CurrentFrmMain.BBIElementSpacingPadding, CurrentFrmPageEdit.Selected.ZoneName, CurrentFrmPageEdit.Selected.StyleState)
        End Sub

    End Class

End Namespace
