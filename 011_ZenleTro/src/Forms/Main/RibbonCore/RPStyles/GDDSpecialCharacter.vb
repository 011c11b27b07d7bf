' Fills a ribbon gallery drop-down with HTML character entities and inserts the clicked one into
' the page editor's text. Init builds the items once into three gallery groups that must already
' exist. Each item keeps the entity text in its Tag and shows the decoded character as its
' caption, its hint and two rendered images. BindEvents hooks the item click, which passes that
' Tag to the editor only while a text element is being edited. The gallery is read from the main
' form when the class is first touched, so the main form must exist before either call.
Imports System.Drawing.Text

Imports DevExpress.Utils

Namespace Forms.Main.RibbonCore.RPStyles
    ''' <summary>
    ''' Boite de dialogue de selection d'un caractère spécial à insérrer dans l'éditeur de text
    ''' </summary>
    ''' <remarks></remarks>
    Friend NotInheritable Class GDDSpecialCharacter
        ''' <summary>
        ''' Read once by the shared initializer on first use of the class, so
        ''' BaseForm.CurrentFrmMain must already be set; a main form created later is not picked up.
        ''' </summary>
        Private Shared _GDDSpecialCharacter As DevExpress.XtraBars.Ribbon.GalleryDropDown = BaseForm.CurrentFrmMain.GDDSpecialCharacter

        Private Shared _SelectedValue As String


        Public Shared ReadOnly Property SelectedValue As String
            Get
                Return _SelectedValue
            End Get
        End Property

        Private Shared _ActivatorItem As DevExpress.XtraBars.BarButtonItem

        Friend Shared Sub BindEvents()
            AddHandler _GDDSpecialCharacter.GalleryItemClick, AddressOf GDDSpecialCharacter_GalleryItemClick
        End Sub

        Friend Shared Sub Init()
            LoadGDDSpecialCharacter()
        End Sub

        Private Shared Sub LoadGDDSpecialCharacter()
            ' Holds gallery layout updates until EndUpdate, so the many Add calls below are
            ' applied as one batch.
            _GDDSpecialCharacter.BeginUpdate()

            Dim Ponctuation As New List(Of String)
            Ponctuation.Add("&ndash;")
            Ponctuation.Add("&mdash;")
            Ponctuation.Add("&iexcl;")
            Ponctuation.Add("&iquest;")
            Ponctuation.Add("&quot;")
            Ponctuation.Add("&ldquo;")
            Ponctuation.Add("&rdquo;")
            Ponctuation.Add("&lsquo;")
            Ponctuation.Add("&rsquo;")
            Ponctuation.Add("&laquo;")
            Ponctuation.Add("&raquo;")
            Ponctuation.Add("&nbsp;")
            For Each sPonctuation In Ponctuation
                ' Group indexes 0, 1 and 2 must already exist in the gallery. Items are appended,
                ' so calling Init twice would list every character twice.
                _GDDSpecialCharacter.Gallery.Groups(0).Items.Add(CreateGalleryItem(sPonctuation))
            Next

            Dim Symbols As New List(Of String)
            Symbols.Add("&amp;")
            Symbols.Add("&cent;")
            Symbols.Add("&copy;")
            Symbols.Add("&divide;")
            Symbols.Add("&gt;")
            Symbols.Add("&lt;")
            Symbols.Add("&micro;")
            Symbols.Add("&middot;")
            Symbols.Add("&para;")
            Symbols.Add("&plusmn;")
            Symbols.Add("&euro;")
            Symbols.Add("&pound;")
            Symbols.Add("&reg;")
            Symbols.Add("&sect;")
            Symbols.Add("&trade;")
            Symbols.Add("&yen;")
            For Each sSymbols In Symbols
                _GDDSpecialCharacter.Gallery.Groups(1).Items.Add(CreateGalleryItem(sSymbols))
            Next

            Dim Maths As New List(Of String)
            ' Accented Latin letters and ligatures, mostly in lower and upper case pairs, go into
            ' the third group.
            Maths.Add("&aacute;")
            Maths.Add("&Aacute;")
            Maths.Add("&agrave;")
            Maths.Add("&Agrave;")
            Maths.Add("&acirc;")
            Maths.Add("&Acirc;")
            Maths.Add("&aring;")
            Maths.Add("&Aring;")
            Maths.Add("&atilde;")
            Maths.Add("&Atilde;")
            Maths.Add("&auml;")
            Maths.Add("&Auml;")
            Maths.Add("&aelig;")
            Maths.Add("&AElig;")
            Maths.Add("&ccedil;")
            Maths.Add("&Ccedil;")
            Maths.Add("&eacute;")
            Maths.Add("&Eacute;")
            Maths.Add("&egrave;")
            Maths.Add("&Egrave;")
            Maths.Add("&ecirc;")
            Maths.Add("&Ecirc;")
            Maths.Add("&euml;")
            Maths.Add("&Euml;")
            Maths.Add("&iacute; ")
            Maths.Add("&Iacute;")
            Maths.Add("&igrave;")
            Maths.Add("&Igrave;")
            Maths.Add("&icirc;")
            Maths.Add("&Icirc;")
            Maths.Add("&iuml;")
            Maths.Add("&Iuml;")
            Maths.Add("&ntilde;")
            Maths.Add("&Ntilde;")
            Maths.Add("&oacute; ")
            Maths.Add("&Oacute;")
            Maths.Add("&ograve;")
            Maths.Add("&Ograve;")
            Maths.Add("&ocirc; ")
            Maths.Add("&Ocirc;")
            Maths.Add("&oslash;")
            Maths.Add("&Oslash;")
            Maths.Add("&otilde;")
            Maths.Add("&Otilde;")
            Maths.Add("&ouml;")
            Maths.Add("&Ouml;")
            Maths.Add("&szlig;")
            Maths.Add("&uacute;")
            Maths.Add("&Uacute;")
            Maths.Add("&ugrave; ")
            Maths.Add("&Ugrave;")
            Maths.Add("&ucirc; ")
            Maths.Add("&Ucirc;")
            Maths.Add("&uuml;")
            Maths.Add("&Uuml;")
            Maths.Add("&yuml;")
            Maths.Add("&OElig;")
            Maths.Add("&oelig;")
            For Each sMaths In Maths
                _GDDSpecialCharacter.Gallery.Groups(2).Items.Add(CreateGalleryItem(sMaths))
            Next

            _GDDSpecialCharacter.EndUpdate()
        End Sub

        ''' <summary>
        ''' The entity string itself, e.g. "&amp;copy;", is kept in Tag for insertion. HtmlDecode
        ''' turns it into the character it names, which is used for Caption, Hint and both images.
        ''' The normal image is 20 by 20 with a 12 point font, and the hover image is 40 by 40 with
        ''' a 20 point font.
        ''' </summary>
        Private Shared Function CreateGalleryItem(ByVal htmlCharacter As String) As DevExpress.XtraBars.Ribbon.GalleryItem
            Dim newItem As New DevExpress.XtraBars.Ribbon.GalleryItem
            Dim t As String = System.Web.HttpUtility.HtmlDecode(htmlCharacter)
            newItem.Tag = htmlCharacter
            newItem.Caption = t
            newItem.Image = GetItemImage(20, 20, t, 12)
            newItem.HoverImage = GetItemImage(40, 40, t, 20)
            newItem.Description = My.Resources.Text.Control._0060
            newItem.Hint = t
            Return newItem
        End Function

        ''' <summary>
        ''' Fills the whole bitmap white, then draws the character in black Arial at the given size,
        ''' centred both ways and anti-aliased. The empty Catch means a drawing failure still
        ''' returns a bitmap of the requested size, left blank or partly drawn.
        ''' </summary>
        Private Shared Function GetItemImage(ByVal width As Integer, ByVal height As Integer, ByVal [character] As String, ByVal fontSize As Integer) As Bitmap
            Dim bounds As New Rectangle(0, 0, width, height)
            Dim image As Image = New Bitmap(width, height)

            Try
                Using font As New Font("Arial", fontSize)
                    Dim g As Graphics = Graphics.FromImage(image)
                    g.FillRectangle(Brushes.White, bounds)

                    Using format As New StringFormat
                        format.Alignment = StringAlignment.Center
                        format.LineAlignment = StringAlignment.Center
                        g.TextRenderingHint = TextRenderingHint.AntiAlias
                        g.DrawString([character], font, Brushes.Black, bounds, format)
                        g.Dispose()
                    End Using
                End Using
            Catch
            End Try

            Return DirectCast(image, Bitmap)
        End Function

        Private Shared Sub GDDSpecialCharacter_GalleryItemClick(sender As Object, e As DevExpress.XtraBars.Ribbon.GalleryItemClickEventArgs)
            ' Clicks do nothing when no page editor is open or when its selection is not in
            ' text-editing mode.
            If BaseForm.CurrentFrmPageEdit Is Nothing Then Exit Sub

            If BaseForm.CurrentFrmPageEdit.Selected.IsTextEdit Then
                ' Tag holds the entity form, so the editor receives markup such as "&nbsp;"
                ' through insertHTML rather than the decoded character.
                BaseForm.CurrentFrmPageEdit.ToJS.ExecCommand("insertHTML", False, CStr(e.Item.Tag), True)
            End If
        End Sub
    End Class
End Namespace
