' Fills the special-character gallery with HTML entity strings split across three groups, and
' inserts the clicked entity into the page being edited. Init builds the items and BindEvents
' hooks the click. Each item keeps the raw entity in Tag and shows the decoded character as its
' caption, hint and rendered images. The gallery must already have at least three groups, because
' the loader writes to Groups(0), Groups(1) and Groups(2) by index.
Imports DevExpress.XtraBars.Ribbon
Imports DevExpress.Utils
Imports DevExpress.XtraBars
Imports DevExpress.XtraBars.ObjectInspector
Imports zenleTro.Common
Imports zenleTro.Tools
Imports zenleTro.WebElement.StylesManager
Imports zenleTro.WebElement
Imports CefSharp
Imports DevExpress.XtraEditors
Imports System.Drawing.Drawing2D
Imports DevExpress.Data.Filtering.Helpers
Imports DevExpress.XtraSpellChecker.Parser
Imports System.Web
Imports System.Drawing.Text

Namespace Forms.RibbonCore.RPStyles

    Friend NotInheritable Class GDDSpecialCharacter

        ''' <summary>
        ''' This shared initializer reads CurrentFrmMain the first time the class is touched, so the
        ''' main form must exist before BindEvents or Init is called.
        ''' </summary>
        Private Shared _GDDSpecialCharacter As GalleryDropDown = CurrentFrmMain.GDDSpecialCharacter
        Private Shared _SelectedValue As String
        Private Shared _ActivatorItem As BarButtonItem

        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

        ''' <summary>
        ''' Each call adds another handler, so a repeat call would insert the character twice per
        ''' click.
        ''' </summary>
        Friend Shared Sub BindEvents()
            AddHandler _GDDSpecialCharacter.GalleryItemClick, AddressOf GDDSpecialCharacter_GalleryItemClick
        End Sub

        ''' <summary>
        ''' LoadGDDSpecialCharacter never clears the groups, so calling Init again would append a
        ''' second copy of every item.
        ''' </summary>
        Friend Shared Sub Init()
            LoadGDDSpecialCharacter()
        End Sub

        Private Shared Sub LoadGDDSpecialCharacter()
            ' BeginUpdate holds back layout while about ninety items are added. EndUpdate at the
            ' end releases it, so the gallery redraws once.
            _GDDSpecialCharacter.BeginUpdate()

            Dim listStruture As New List(Of String)

            ' Group 0 holds dashes, inverted punctuation, quotation marks, guillemets and the
            ' non-breaking space.
            listStruture.Add("&ndash;")
            listStruture.Add("&mdash;")
            listStruture.Add("&iexcl;")
            listStruture.Add("&iquest;")
            listStruture.Add("&quot;")
            listStruture.Add("&ldquo;")
            listStruture.Add("&rdquo;")
            listStruture.Add("&lsquo;")
            listStruture.Add("&rsquo;")
            listStruture.Add("&laquo;")
            listStruture.Add("&raquo;")
            listStruture.Add("&nbsp;")

            For Each item In listStruture
                _GDDSpecialCharacter.Gallery.Groups(0).Items.Add(CreateGalleryItem(item))
            Next


            Dim listChars As New List(Of String)

            ' Group 1 holds common symbols, including the markup-sensitive &amp;, &lt; and &gt;.
            ' Because these are inserted as entities, they reach the page as visible characters
            ' instead of being parsed as markup.
            listChars.Add("&amp;")
            listChars.Add("&cent;")
            listChars.Add("&copy;")
            listChars.Add("&divide;")
            listChars.Add("&gt;")
            listChars.Add("&lt;")
            listChars.Add("&micro;")
            listChars.Add("&middot;")
            listChars.Add("&para;")
            listChars.Add("&plusmn;")
            listChars.Add("&euro;")
            listChars.Add("&pound;")
            listChars.Add("&reg;")
            listChars.Add("&sect;")
            listChars.Add("&trade;")
            listChars.Add("&yen;")

            For Each item In listChars
                _GDDSpecialCharacter.Gallery.Groups(1).Items.Add(CreateGalleryItem(item))
            Next

            Dim listAccent As New List(Of String)

            ' Group 2 holds accented Latin letters in lower/upper pairs, plus the ligatures and
            ' sharp s.
            listAccent.Add("&aacute;")
            listAccent.Add("&Aacute;")
            listAccent.Add("&agrave;")
            listAccent.Add("&Agrave;")
            listAccent.Add("&acirc;")
            listAccent.Add("&Acirc;")
            listAccent.Add("&aring;")
            listAccent.Add("&Aring;")
            listAccent.Add("&atilde;")
            listAccent.Add("&Atilde;")
            listAccent.Add("&auml;")
            listAccent.Add("&Auml;")
            listAccent.Add("&aelig;")
            listAccent.Add("&AElig;")
            listAccent.Add("&ccedil;")
            listAccent.Add("&Ccedil;")
            listAccent.Add("&eacute;")
            listAccent.Add("&Eacute;")
            listAccent.Add("&egrave;")
            listAccent.Add("&Egrave;")
            listAccent.Add("&ecirc;")
            listAccent.Add("&Ecirc;")
            listAccent.Add("&euml;")
            listAccent.Add("&Euml;")
            listAccent.Add("&iacute;")
            listAccent.Add("&Iacute;")
            listAccent.Add("&igrave;")
            listAccent.Add("&Igrave;")
            listAccent.Add("&icirc;")
            listAccent.Add("&Icirc;")
            listAccent.Add("&iuml;")
            listAccent.Add("&Iuml;")
            listAccent.Add("&ntilde;")
            listAccent.Add("&Ntilde;")
            listAccent.Add("&oacute;")
            listAccent.Add("&Oacute;")
            listAccent.Add("&ograve;")
            listAccent.Add("&Ograve;")
            listAccent.Add("&ocirc;")
            listAccent.Add("&Ocirc;")
            listAccent.Add("&oslash;")
            listAccent.Add("&Oslash;")
            listAccent.Add("&otilde;")
            listAccent.Add("&Otilde;")
            listAccent.Add("&ouml;")
            listAccent.Add("&Ouml;")
            listAccent.Add("&szlig;")
            listAccent.Add("&uacute;")
            listAccent.Add("&Uacute;")
            listAccent.Add("&ugrave;")
            listAccent.Add("&Ugrave;")
            listAccent.Add("&ucirc;")
            listAccent.Add("&Ucirc;")
            listAccent.Add("&uuml;")
            listAccent.Add("&Uuml;")
            listAccent.Add("&yuml;")
            listAccent.Add("&OElig;")
            listAccent.Add("&oelig;")


            For Each item In listAccent
                _GDDSpecialCharacter.Gallery.Groups(2).Items.Add(CreateGalleryItem(item))
            Next

            _GDDSpecialCharacter.EndUpdate()


        End Sub

        ''' <summary>
        ''' Create GalleryItem for a special character.
        ''' </summary>
        Private Shared Function CreateGalleryItem(ByVal htmlCharacter As String) As GalleryItem
            Dim galleryItem As New GalleryItem()
            Dim forCaption As String

            ' The caption shows the decoded character, for example "&ndash;" becomes "–". Tag
            ' keeps the entity text, which is what gets inserted.
            forCaption = System.Web.HttpUtility.HtmlDecode(htmlCharacter)
            galleryItem.Tag = htmlCharacter
            galleryItem.Caption = forCaption
            ' Two renderings of the same character are made: 20x20 at 12 pt for the gallery cell,
            ' and 40x40 at 20 pt as the enlarged hover preview.
            galleryItem.Image = GetItemImage(20, 20, forCaption, 12)
            galleryItem.HoverImage = GetItemImage(40, 40, forCaption, 20)

            ' Every item shares the same resource description. Only the hint differs, showing the
            ' decoded character.
            galleryItem.Description = My.Resources.Text.Control._0060
            galleryItem.Hint = forCaption

            Return galleryItem
        End Function

        ''' <summary>
        ''' Returns the image of a special character.
        ''' </summary>
        Private Shared Function GetItemImage(ByVal width As Integer, ByVal height As Integer, ByVal character As String, ByVal fontSize As Integer) As Bitmap
            ' The character is drawn in black Arial on a white square, centred both ways by the
            ' StringFormat. Any exception while drawing is swallowed, and the bitmap is returned
            ' as far as drawing got, so a rendering failure yields a blank or partial image
            ' instead of stopping the gallery load.
            Dim rectangle As Rectangle = New Rectangle(0, 0, width, height)
            Dim img As Image = New Bitmap(width, height)

            Try
                Using font As Font = New Font("Arial", fontSize)
                    Dim graphics As Graphics = Graphics.FromImage(img)

                    graphics.FillRectangle(Brushes.White, rectangle)

                    Using stringFormat As StringFormat = New StringFormat()
                        stringFormat.Alignment = StringAlignment.Center
                        stringFormat.LineAlignment = StringAlignment.Center
                        graphics.TextRenderingHint = TextRenderingHint.AntiAlias
                        graphics.DrawString(character, font, Brushes.Black, rectangle, stringFormat)
                        graphics.Dispose()
                    End Using
                End Using
            Catch
            End Try

            Return img
        End Function

        ''' <summary>
        ''' Nothing happens when no page editor is open or the selection is not a text edit.
        ''' Otherwise the item's Tag, for example "&amp;ndash;", goes to the page's insertHTML
        ''' command, so the browser parses the entity and inserts the dash.
        ''' </summary>
        Private Shared Sub GDDSpecialCharacter_GalleryItemClick(ByVal sender As Object, ByVal e As GalleryItemClickEventArgs)
            If CurrentFrmPageEdit IsNot Nothing Then
                If CurrentFrmPageEdit.Selected.IsTextEdit Then
                    CurrentFrmPageEdit.ToJS.ExecCommand("insertHTML", False, e.Item.Tag, True)

                End If
            End If

        End Sub

    End Class

End Namespace
