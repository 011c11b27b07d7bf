' Manages the superscript, subscript and strikethrough items of the text popup menu. StartSelect
' and StartSelectTextEdit copy the selection's zone name and style state. The text-edit variant
' also sets each toggle button's Down state from the selection's TextEdit flags. EnabledIsTextEdit
' then enables the three format buttons only for a text range, and the character button for any
' text edit. Each click sends the matching command to the page, flips the local flag, and re-runs
' StartSelectTextEdit so the button state follows the flag.
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement.StylesManager.CssItems

Namespace Forms.RibbonCore.RPStyles

    Public NotInheritable Class PMText
        ''' <summary>
        ''' This snapshot of the selection's zone and style state is refreshed by both StartSelect
        ''' variants.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As StylesZone.EnuStyleState
        Private Shared _PMText As PopupMenu = CurrentFrmMain.PMText
        Private Shared _PMTextBBISuperscript As BarButtonItem = CurrentFrmMain.PMTextBBISuperscript
        Private Shared _PMTextBBISubscript As BarButtonItem = CurrentFrmMain.PMTextBBISubscript
        Private Shared _PMTextBBIStrikeThrough As BarButtonItem = CurrentFrmMain.PMTextBBIStrikeThrough
        Private Shared _PMTextBBICharacterPlus As BarButtonItem = CurrentFrmMain.PMTextBBICharacterPlus

        Friend Shared Sub BindEvents()
            AddHandler _PMTextBBISuperscript.ItemClick, AddressOf PMTextBBISuperscript_ItemClick
            AddHandler _PMTextBBISubscript.ItemClick, AddressOf PMTextBBISubscript_ItemClick
            AddHandler _PMTextBBIStrikeThrough.ItemClick, AddressOf PMTextBBIStrikeThrough_ItemClick

        End Sub

        Friend Shared Sub Init()
        End Sub

        Friend Shared Sub StartSelect()
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            EnabledIsTextEdit()

        End Sub

        Friend Shared Sub StartSelectTextEdit()
            _ZoneName = CurrentFrmPageEdit.Selected.ZoneName
            _StyleState = CurrentFrmPageEdit.Selected.StyleState

            'Sub/Super/StrikeThrough
            _PMTextBBISuperscript.Down = CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript
            _PMTextBBISubscript.Down = CurrentFrmPageEdit.Selected.TextEdit.IsSubScript
            _PMTextBBIStrikeThrough.Down = CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough

            EnabledIsTextEdit()

        End Sub

        ''' <summary>
        ''' The three format buttons need a text range, because they act on selected characters. The
        ''' character-plus button only needs the caret to be inside an edited text.
        ''' </summary>
        Private Shared Sub EnabledIsTextEdit()
            If CurrentFrmPageEdit.Selected.IsTextEditRange Then
                _PMTextBBISuperscript.Enabled = True
                _PMTextBBISubscript.Enabled = True
                _PMTextBBIStrikeThrough.Enabled = True
            Else
                _PMTextBBISuperscript.Enabled = False
                _PMTextBBISubscript.Enabled = False
                _PMTextBBIStrikeThrough.Enabled = False
            End If

            If CurrentFrmPageEdit.Selected.IsTextEdit Then
                _PMTextBBICharacterPlus.Enabled = True
            Else
                _PMTextBBICharacterPlus.Enabled = False
            End If

        End Sub

#Region "Sub/Super"

        ''' <summary>
        ''' The flag is flipped locally rather than read back from the page. StartSelectTextEdit
        ''' then copies it into the button's Down state, so an IsSuperScript of False becomes True
        ''' and the button shows as pressed.
        ''' </summary>
        Private Shared Sub PMTextBBISuperscript_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ToJS.ExecCommand("superscript", False, Nothing, True)

            If CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript Then
                CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript = True
            End If

            StartSelectTextEdit()
        End Sub

        ''' <summary>
        ''' This follows the same pattern as superscript: send subscript to the page, invert
        ''' IsSubScript, then resync the buttons.
        ''' </summary>
        Private Shared Sub PMTextBBISubscript_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ToJS.ExecCommand("subscript", False, Nothing, True)

            If CurrentFrmPageEdit.Selected.TextEdit.IsSubScript Then
                CurrentFrmPageEdit.Selected.TextEdit.IsSubScript = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsSubScript = True
            End If

            StartSelectTextEdit()
        End Sub

        ''' <summary>
        ''' This follows the same pattern for strikethrough, inverting IsStrikeThrough after the
        ''' command is sent.
        ''' </summary>
        Private Shared Sub PMTextBBIStrikeThrough_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ToJS.ExecCommand("strikeThrough", False, Nothing, True)

            If CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough Then
                CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough = True
            End If

            StartSelectTextEdit()
        End Sub

#End Region

    End Class

End Namespace
