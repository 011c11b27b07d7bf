' Handles the text menu's insert-image item. When exactly one element is selected and its selected
' property holds localizable HTML, it opens the link dialog and registers the chosen link on that
' HTML. It then asks the page to insert an image built from a link reference and an inline style.
' Init and StartSelectTextEdit have empty bodies.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement
Imports zenleTro.WebElement.StylesManager
Imports System.Windows.Forms

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class RPGInsert

        ''' <summary>
        ''' This item is captured from CurrentFrmMain when the class is first used.
        ''' </summary>
        Private Shared _PMTextBBIInsertImage As BarButtonItem = CurrentFrmMain.PMTextBBIInsertImage

        Friend Shared Sub BindEvents()
            AddHandler _PMTextBBIInsertImage.ItemClick, AddressOf PMTextBBIInsertImage_ItemClick
        End Sub

        Friend Shared Sub Init()

        End Sub

        Friend Shared Sub StartSelectTextEdit()

        End Sub

        Private Shared Sub PMTextBBIInsertImage_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs)

            ' With a multi-element selection or an empty one, the click does nothing.
            If CurrentFrmPageEdit.Selected.Elements.Count = 1 Then
                Dim element As WebElement.Elements.ElementBase = CurrentFrmPageEdit.Selected.Elements(0)
                Dim html As DataType.LocalizableHtml = element.PropertyValue(CurrentFrmPageEdit.Selected.PropertyName)

                ' If the selected property yields no LocalizableHtml, there is nowhere to register
                ' the link, so no dialog is shown.
                If html IsNot Nothing Then
                    Dim frm As New Editors.Form.FrmHtmlLink

                    ' The dialog must both return OK and produce a link. Cancelling, or confirming
                    ' with no link chosen, leaves the HTML untouched.
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK And frm.Link IsNot Nothing Then
                        html.AddLink(frm.Link)

                        ' The reference combines the new link's ID, the element's ID and the
                        ' property name. This ties the inserted image to the link just added to
                        ' this element's HTML.
                        Dim oelink As String = DataType.LocalizableHtml.CreateOelink(frm.Link.ID, element.ID, CurrentFrmPageEdit.Selected.PropertyName)
                        Dim verticalAlign As String = StylesManager.CssItems.CssEnumConverter.VerticalAlignToCss(frm.VerticalAlign)
                        Dim float As String = StylesManager.CssItems.CssEnumConverter.FloatToCss(frm.[Float])
                        Dim alt As String = frm.Alt
                        Dim freecss As String = frm.FreeCSS

                        ' vertical-align is always written, while float and the free CSS are
                        ' appended only when non-empty. For example, converter outputs "middle"
                        ' and "left" with free CSS "border:0" give
                        ' "vertical-align:middle;float:left;border:0".
                        Dim style As String = "vertical-align:" & verticalAlign
                        If Not String.IsNullOrEmpty(float) Then
                            style &= ";float:" & float
                        End If

                        If Not String.IsNullOrEmpty(freecss) Then
                            style &= ";" & freecss
                        End If
                        CurrentFrmPageEdit.ToJS.InsertImage(oelink, style, alt)


                    End If
                End If

            End If

        End Sub


    End Class

End Namespace
