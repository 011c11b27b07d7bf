' Manages the text popup menu's superscript, subscript and strike-through toggles and the enabled
' state of a character button. StartSelect records the selection's zone and state and sets which
' buttons are enabled. StartSelectTextEdit also syncs each toggle's pressed state from the
' selection's TextEdit flags. Each toggle handler sends an editing command to the page script,
' flips the matching TextEdit flag, then calls StartSelectTextEdit so the button matches the flag.
' BindEvents wires only the three toggles; the character button is only enabled or disabled here.
Imports zenleTro.WebElement.Elements.ElementBase
Imports zenleTro.WebElement.Elements.ElementsType

Namespace Forms.Main.RibbonCore.RPStyles
    Public NotInheritable Class PMText

        Dim Shared _PMText As DevExpress.XtraBars.PopupMenu = CurrentFrmMain.PMText

        Private Shared _PMTextBBISuperscript As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBISuperscript
        Private Shared _PMTextBBISubscript As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBISubscript
        Private Shared _PMTextBBIStrikeThrough As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBIStrikeThrough
        Private Shared _PMTextBBICharacterPlus As DevExpress.XtraBars.BarButtonItem = CurrentFrmMain.PMTextBBICharacterPlus

        ''' <summary>
        ''' Copy of the selection's zone name and style state, refreshed by both StartSelect
        ''' methods.
        ''' </summary>
        Private Shared _ZoneName As String
        Private Shared _StyleState As WebElement.StylesManager.StylesZone.EnuStyleState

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
            _PMTextBBISuperscript.Down = CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript
            _PMTextBBISubscript.Down = CurrentFrmPageEdit.Selected.TextEdit.IsSubScript
            _PMTextBBIStrikeThrough.Down = CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough
            EnabledIsTextEdit()

        End Sub

        ''' <summary>
        ''' The three formatting toggles need a text range selected (IsTextEditRange). The character
        ''' button needs only text edit mode (IsTextEdit).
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

        'TEXT
        Private Shared Sub PMTextBBISuperscript_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            ' "superscript", "subscript" and "strikeThrough" are the browser's document editing
            ' command names. The flag flip that follows mirrors the toggle on the application
            ' side.
            CurrentFrmPageEdit.ToJS.ExecCommand("superscript", False, Nothing, True)
            If CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript Then
                CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsSuperScript = True
            End If
            StartSelectTextEdit()
        End Sub

        Private Shared Sub PMTextBBISubscript_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ToJS.ExecCommand("subscript", False, Nothing, True)
            If CurrentFrmPageEdit.Selected.TextEdit.IsSubScript Then
                CurrentFrmPageEdit.Selected.TextEdit.IsSubScript = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsSubScript = True
            End If
            StartSelectTextEdit()
        End Sub

        Private Shared Sub PMTextBBIStrikeThrough_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)
            CurrentFrmPageEdit.ToJS.ExecCommand("strikeThrough", False, Nothing, True)
            If CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough Then
                CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough = False
            Else
                CurrentFrmPageEdit.Selected.TextEdit.IsStrikeThrough = True
            End If
            StartSelectTextEdit()
        End Sub


    End Class

End Namespace
