' Property-grid editors for web element properties, built on UITypeEditor or ObjectSelectorEditor.
' The grid first calls GetEditStyle to choose a modal button or a drop-down, then calls EditValue
' or FillTreeWithData when the user opens the editor. Most modal editors follow the same sequence:
' fetch IWindowsFormsEditorService from the provider, seed a form from the current value and the
' page culture, show the form, and return either the form's result or the original value depending
' on the dialog result. Several editors act on shared application state reached through BaseForm
' (the code dock, the page body or the library form) instead of only returning data. The two
' selector editors fill a tree whose node values become the property value when a node is picked.
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design
Imports System.Windows.Forms.Design
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement.Editors.Form
Imports zenleTro.Modules.ModMsgBox
Imports zenleTro.WebElement.Elements

Namespace WebElement.Editors
    ''' <summary>
    ''' Modal editor for an element's ID, which is changed through FrmChangeID working directly on
    ''' the element.
    ''' </summary>
    Public Class UITypeChangeID
        Inherits UITypeEditor

        ''' <summary>
        ''' Overwritten at every EditValue call and read only inside that same call.
        ''' </summary>
        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' context.Instance must be an ElementBase, because it is converted implicitly with no type
        ''' check. On OK the result is read from ele.ID after the dialog closes, not from value or
        ''' from the form. For any other result, or when context, instance or provider is missing,
        ''' the incoming value is returned unchanged.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), IWindowsFormsEditorService)
                Dim ele As WebElement.Elements.ElementBase = context.Instance
                Dim frm As New FrmChangeID(ele)
                If service.ShowDialog(frm) = DialogResult.OK Then
                    value = ele.ID
                End If
            End If
            Return value
        End Function

        ''' <summary>
        ''' A modal button is requested only when there is an instance to edit; otherwise
        ''' UITypeEditor's default applies, which is None, so the grid offers no edit button.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class


    ''' <summary>
    ''' Modal editor that opens FrmCssClass on the element being edited.
    ''' </summary>
    Public Class UITypeCssClass
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService


        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' The dialog result is not checked. Once context, instance and provider are present, the
        ''' form is shown and Nothing is returned whichever button closed it, so the grid receives
        ''' Nothing rather than the previous value. Only when one of the three is missing does value
        ''' come back unchanged.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), IWindowsFormsEditorService)
                Dim ele As WebElement.Elements.ElementBase = context.Instance
                Dim frm As New FrmCssClass(ele)
                service.ShowDialog(frm)
                Return Nothing
            End If
            Return value
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class


    ''' <summary>
    ''' Modal editor for a MicroData value, edited in FrmMicroData together with the owning element.
    ''' </summary>
    Public Class UITypeMicroData
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                Dim ele As WebElement.Elements.ElementBase = context.Instance
                ' The form works on the object returned by Serialization.Clone(value) rather than
                ' on value, so if the dialog does not end with Yes the original object is returned
                ' as it was.
                Dim ms As WebElement.DataType.MicroData = Serialization.Clone(value)
                Dim frm As New FrmMicroData(ele, ms)
                ' This form confirms with DialogResult.Yes, not OK; an OK result is handled like a
                ' cancel and the edited object is discarded.
                If service.ShowDialog(frm) = DialogResult.Yes Then
                    Return ms
                End If
            End If
            Return value
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class


    ''' <summary>
    ''' Modal editor whose result is a Boolean rather than the edited object.
    ''' </summary>
    Public Class UITypeScrollReveal
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Unlike most editors here, value is handed to FrmScrollReveal as is, with no clone. After
        ''' the dialog closes, whatever its result, the method returns that same object's Activated
        ''' flag. When context, instance or provider is missing it returns False, not value.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), IWindowsFormsEditorService)
                Dim ele As WebElement.Elements.ElementBase = context.Instance
                Dim sr As WebElement.DataType.ScrollReveal = value
                Dim frm As New FrmScrollReveal(ele, sr)
                Select Case service.ShowDialog(frm)
                    Case DialogResult.Cancel, DialogResult.OK
                End Select
                Return sr.Activated
            End If
            Return False
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class


    ''' <summary>
    ''' Editor that opens the page body's sections media editor instead of producing a new property
    ''' value.
    ''' </summary>
    Public Class UITypeSectionsMedia
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Only a Page instance with a found service triggers anything: its XBody shows the
        ''' sections media editor. For any other instance nothing is shown. In every case
        ''' UITypeEditor's default EditValue returns value unchanged, so the property value itself
        ''' never changes through this method.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    If TypeOf (context.Instance) Is Page Then
                        Dim frmPageEdit As Page = CType(context.Instance, Page)
                        frmPageEdit.XBody.ShowSectionsMediaEditor()
                    End If
                End If
            End If
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Modal editor for a ToolTip value, shown with the page culture.
    ''' </summary>
    Public Class UITypeToolTip
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' When context, instance and provider are all present, the result is frm.EditToolTip on
        ''' OK, or the original value for any other result or when no editor service is found. When
        ''' one of them is missing, the base default returns value unchanged.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object


            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    Dim toolTip As zenleTro.WebElement.DataType.ToolTip = Serialization.Clone(value)
                    ' Utils.GetPageCultureContext derives the culture code from the grid context,
                    ' and that code is passed to the form next to the Serialization.Clone result.
                    Dim cultureCode As String = Utils.GetPageCultureContext(context)
                    Dim frm As New FrmToolTip(toolTip, cultureCode)
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        value = frm.EditToolTip
                    End If
                    Return value
                End If
                Return value
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Modal editor for a ScriptBlock, with a separate route for code-block elements.
    ''' </summary>
    Public Class UITypeScriptBlock
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object


            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then

                    ' When the edited object is an element and a page editor is open, elements
                    ' whose UniqueName is "WECodeBlock" or "WEScriptHidden" are sent to the page's
                    ' code editor instead of the dialog.
                    If TypeOf (context.Instance) Is WebElement.Elements.ElementBase AndAlso BaseForm.CurrentFrmPageEdit IsNot Nothing Then ' Context page in Code
                        Dim eleName As String = CType(context.Instance, WebElement.Elements.ElementBase).UniqueName
                        If eleName = "WECodeBlock" OrElse eleName = "WEScriptHidden" Then
                            ' The code dock is made visible first, holding this page's code
                            ' editor, so the editor activated below can be seen.
                            If (BaseForm.CurrentFrmMain.DockPanelCode.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Hidden) Then
                                BaseForm.CurrentFrmMain.DockPanelCode.Visibility = DevExpress.XtraBars.Docking.DockVisibility.Visible
                            End If
                            ' The dock content is loaded before the code editor entry keyed by
                            ' this element's ID is activated. Value is then returned unchanged,
                            ' and on this route FrmScriptBlock is never opened.
                            BaseForm.LoadDockPanelCode()
                            BaseForm.CurrentFrmPageEdit.CtlCodePageEditor.Activate(CType(context.Instance, WebElement.Elements.ElementBase).ID)
                            Return value
                        End If
                    End If

                    ' Any other element, or the case with no open page editor, goes through
                    ' FrmScriptBlock on the Serialization.Clone result; only OK replaces value
                    ' with frm.ScriptBlock.
                    Dim scriptBlock As zenleTro.WebElement.Common.ScriptBlock = Serialization.Clone(value)
                    Dim cultureCode As String = Utils.GetPageCultureContext(context)
                    Dim frm As New FrmScriptBlock(scriptBlock, cultureCode)
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        value = frm.ScriptBlock
                    End If
                    Return value
                End If
                Return value
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class

    ''' <summary>
    ''' Modal editor for a SelectIDElement value, configured by an attribute on the property being
    ''' edited.
    ''' </summary>
    Public Class UITypeSelectIDElement
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    ' A new SelectIDElement is used when value is Nothing, so the form always
                    ' receives an object; otherwise it receives the Serialization.Clone result.
                    Dim idElement As WebElement.DataType.SelectIDElement = New WebElement.DataType.SelectIDElement
                    If value IsNot Nothing Then
                        idElement = Serialization.Clone(value)
                    End If
                    ' The property's ConfigSelectIDElement attribute configures the form. When the
                    ' Attributes indexer yields Nothing, a fallback config is built from an empty
                    ' string, TypeFilterAuthorized.notAllowed and True.
                    Dim beforeconfig As ConfigSelectIDElement = context.PropertyDescriptor.Attributes(GetType(ConfigSelectIDElement))
                    If beforeconfig Is Nothing Then beforeconfig = New ConfigSelectIDElement("", ConfigSelectIDElement.TypeFilterAuthorized.notAllowed, True)


                    Dim frm As New FrmSelectIDElement(beforeconfig, idElement)
                    ' OK replaces value with frm.SelectIDElement; any other result keeps the
                    ' original.
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        value = frm.SelectIDElement
                    End If
                    Return value
                End If
                Return value
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function

    End Class

    ''' <summary>
    ''' Modal editor for list values, with the owning instance passed to FrmEditListOf.
    ''' </summary>
    Public Class UITypeEditListOf
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(System.Windows.Forms.Design.IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    ' val is typed Object, so this editor is not bound to one list type. On OK,
                    ' val itself is returned, which means the form's edits reach the grid only if
                    ' they are made on that object.
                    Dim val As Object = Serialization.Clone(value)
                    Dim frm As New FrmEditListOf(My.Resources.Text.Other._0029 & " ", context.Instance, val)
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        Return val
                    End If
                    Return value
                End If
                Return value
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Drop-down editor that lists the page's other elements so one can be picked by its ID.
    ''' </summary>
    Public Class UITypeElementID
        Inherits ObjectSelectorEditor

        Public Sub New()
            MyBase.New()
        End Sub

        ''' <summary>
        ''' Always a drop-down, whatever the context; the modal editors in this namespace check for
        ''' an instance first.
        ''' </summary>
        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function

        ''' <summary>
        ''' The tree is rebuilt each time it opens. The first node stores String.Empty, so picking
        ''' it sets an empty ID. Each further node is an element from the page's cache, excluding
        ''' the edited element (compared by ID) and the XBody. Its label is the name with the ID in
        ''' parentheses, and its stored value is the ID. For example, an element named Header with
        ''' ID e12 appears as "Header (e12)", and picking it sets "e12".
        ''' </summary>
        Protected Overrides Sub FillTreeWithData(ByVal selector As System.ComponentModel.Design.ObjectSelectorEditor.Selector, ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider)
            selector.Nodes.Clear()
            selector.AddNode(My.Resources.Text.WebElement._0037, String.Empty, Nothing)
            ' context.Instance must be an ElementBase whose Page is set, because GetElementsCache
            ' is called through it.
            Dim ele As WebElement.Elements.ElementBase = context.Instance
            For Each e As WebElement.Elements.ElementBase In ele.Page.GetElementsCache(False)
                If Not e.ID.Equals(ele.ID) AndAlso Not e.IsXBody Then
                    selector.AddNode(e.Name & " (" & e.ID & ")", e.ID, Nothing)
                End If
            Next
        End Sub

        Public Overrides ReadOnly Property IsDropDownResizable As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Modal editor for a Validator value, shown with the page culture.
    ''' </summary>
    Public Class UITypeValidator
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub


        ''' <summary>
        ''' On OK, value becomes the object handed to FrmValidator (the Serialization.Clone result),
        ''' then control falls through to UITypeEditor's EditValue, which returns it. Any other
        ''' dialog result returns the original value directly. With no service, or with context,
        ''' instance or provider missing, the fall-through returns value unchanged.
        ''' </summary>
        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object


            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    Dim validator As zenleTro.WebElement.DataType.Validator = Serialization.Clone(value)
                    Dim cultureCode As String = Utils.GetPageCultureContext(context)
                    Dim frm As New FrmValidator(validator, cultureCode)
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        value = validator
                    Else
                        Return value
                    End If
                End If
            End If
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Editor for an element's per-language visibility dictionary, visible only inside this
    ''' assembly.
    ''' </summary>
    Friend Class UITypeVisiblePerLanguage
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    Dim val As Object
                    ' When several objects are edited together, context.Instance is an array, and
                    ' the first item's VisiblePerLanguage seeds the form instead of value. That
                    ' first item is cast to ElementBase, so it must be one.
                    If TypeOf (context.Instance) Is Array AndAlso context.Instance(0) IsNot Nothing Then
                        val = CType(context.Instance(0), ElementBase).VisiblePerLanguage
                    Else
                        val = value
                    End If

                    ' The form edits the Dictionary(Of String, Boolean) returned by
                    ' Serialization.Clone. On OK the property gets frm.VisiblePerLanguage;
                    ' otherwise the incoming value is kept.
                    Dim visibleDico As Dictionary(Of String, Boolean) = Serialization.Clone(val)
                    Dim frm As New FrmVisiblePerLanguage(visibleDico)
                    If service.ShowDialog(frm) = DialogResult.OK Then
                        value = frm.VisiblePerLanguage
                    End If
                    Return value
                End If
                Return value
            Else
                Return MyBase.EditValue(context, provider, value)
            End If
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Modal editor that turns an image file picked in FrmBackgroundImage into a new skin image
    ''' link.
    ''' </summary>
    Public Class UITypeLinkFileSkin
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then
                    ' The form starts from the current link's path, read with GetIOPath(Nothing).
                    ' Value is cast without a clone and is not modified here.
                    Dim currentLink As WebElement.LinksManager.Link = value
                    Dim frm As New FrmBackgroundImage(currentLink.GetIOPath(Nothing))
                    ' The form is shown with its own ShowDialog, not through the editor service
                    ' fetched above. OK builds a new Link, No returns a new empty Link and Cancel
                    ' returns value. Any other result drops to the base default, which also
                    ' returns value.
                    Select Case frm.ShowDialog()
                        Case System.Windows.Forms.DialogResult.OK
                            Dim ln As New WebElement.LinksManager.Link

                            ' The extension from OEIO.Path.GetExtension is lower-cased and tested
                            ' by suffix. JPG, JPEG and PNG files go to CreateAutoRessourceByFile;
                            ' any other extension, or none, is loaded with Bitmap.FromFile and
                            ' goes to CreateAutoRessourceByBitmap. For example, photo.JPG gives
                            ' "jpg" and is stored at "WEFiles/Image/Skin/" plus the new link's ID
                            ' plus ".JPG", because System.IO.Path.GetExtension keeps the original
                            ' case.
                            Dim ext As String = zenleTro.OEIO.Path.GetExtension(frm.ImagePath, True, True).ToLower

                            If Not String.IsNullOrEmpty(ext) Then
                                If ext.EndsWith("jpg") OrElse ext.EndsWith("jpeg") OrElse ext.EndsWith("png") Then
                                    ln.CreateAutoRessourceByFile(zenleTro.WebElement.LinksManager.Link.EnuLinkType.SkinImage, frm.ImagePath, "WEFiles/Image/Skin/" & ln.ID & System.IO.Path.GetExtension(frm.ImagePath), 0, Nothing)
                                Else
                                    ' A file that Bitmap.FromFile cannot open as an image raises
                                    ' an exception here, and it propagates out of EditValue.
                                    ln.CreateAutoRessourceByBitmap(zenleTro.WebElement.LinksManager.Link.EnuLinkType.SkinImage, Bitmap.FromFile(frm.ImagePath), "WEFiles/Image/Skin/" & ln.ID & System.IO.Path.GetExtension(frm.ImagePath), Nothing)
                                End If
                            Else
                                ln.CreateAutoRessourceByBitmap(zenleTro.WebElement.LinksManager.Link.EnuLinkType.SkinImage, Bitmap.FromFile(frm.ImagePath), "WEFiles/Image/Skin/" & ln.ID & System.IO.Path.GetExtension(frm.ImagePath), Nothing)
                            End If
                            Return ln

                        Case System.Windows.Forms.DialogResult.No
                            Return (New zenleTro.WebElement.LinksManager.Link)

                        Case System.Windows.Forms.DialogResult.Cancel
                            Return value
                    End Select
                End If
            End If
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Modal editor for page links, which asks for confirmation when a link's site path fails a
    ''' character check.
    ''' </summary>
    Public Class UITypeLinkPage
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then

                    Dim currentLink As WebElement.LinksManager.Link
                    ' A Nothing value starts from a new Link; otherwise the form receives the
                    ' Serialization.Clone result, so cancelling leaves the original object
                    ' untouched.
                    If value Is Nothing Then
                        currentLink = New WebElement.LinksManager.Link
                    Else
                        currentLink = Serialization.Clone(value)
                    End If

                    Dim cultureCode As String = Utils.GetPageCultureContext(context)

                    Dim frm As FrmSelectLink
                    Dim accept As Boolean
                    ' The loop runs until a link is accepted or the dialog closes without Yes, and
                    ' each pass creates a new FrmSelectLink from the culture and currentLink. When
                    ' InvalidLinkCharCheck returns False for the chosen site path, the link is
                    ' accepted at once. When it returns True, a yes/no question shows the path:
                    ' Yes accepts the link anyway, and No reopens the form.
                    Do
                        frm = New FrmSelectLink(cultureCode, currentLink)
                        If service.ShowDialog(frm) = DialogResult.Yes Then
                            accept = Not zenleTro.Tools.Path.InvalidLinkCharCheck(frm.SelectedLink.GetSitePath(Nothing))

                            If Not accept Then
                                accept = OEMsgBox(My.Resources.Text.MsgBox._0233 + Environment.NewLine + Environment.NewLine +
                                             frm.SelectedLink.GetSitePath(Nothing), MsgBoxType.Question_YesNo, "") = MsgBoxReturn.Yes
                            End If
                        Else
                            ' Any result other than Yes returns the original value, even on a
                            ' later pass after a link was turned down.
                            Return value
                        End If
                    Loop While (Not accept)
                    ' frm holds the form from the last, accepted pass, so its SelectedLink is the
                    ' result.
                    Return frm.SelectedLink
                End If
            End If
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class

    ''' <summary>
    ''' Drop-down editor that lists the active languages.
    ''' </summary>
    Public Class UITypeCulture
        Inherits ObjectSelectorEditor

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            Return UITypeEditorEditStyle.DropDown
        End Function

        ''' <summary>
        ''' Nodes follow the order of the active language list. The default language's node has a
        ''' resource label and stores Nothing, so picking it sets the property to Nothing. Every
        ''' other language's node is labelled with its Name and stores its Code. For example, a
        ''' non-default language with code fr sets the property to "fr".
        ''' </summary>
        Protected Overrides Sub FillTreeWithData(ByVal selector As System.ComponentModel.Design.ObjectSelectorEditor.Selector, ByVal context As System.ComponentModel.ITypeDescriptorContext, ByVal provider As System.IServiceProvider)
            selector.Nodes.Clear()
            For Each val As zenleTro.WebSite.Config.Language In zenleTro.Tools.Common.GlobalConfiguration.ListLanguage.ListOfActiveLanguage()
                If val.DefaultLanguage Then
                    selector.AddNode(My.Resources.Text.Other._0028, Nothing, Nothing)
                Else
                    selector.AddNode(val.Name, val.Code, Nothing)
                End If
            Next
        End Sub

        Public Overrides ReadOnly Property IsDropDownResizable As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Modal editor for file links chosen in the library form, stored per culture.
    ''' </summary>
    Public Class UITypeLinkFile
        Inherits UITypeEditor

        Private service As IWindowsFormsEditorService

        Public Sub New()
            MyBase.New()
        End Sub

        Public Overrides Function EditValue(ByVal context As ITypeDescriptorContext, ByVal provider As IServiceProvider, ByVal value As Object) As Object
            If context IsNot Nothing And context.Instance IsNot Nothing And provider IsNot Nothing Then
                service = CType(provider.GetService(GetType(IWindowsFormsEditorService)), IWindowsFormsEditorService)
                If service IsNot Nothing Then

                    Dim currentLink As WebElement.LinksManager.Link
                    If value Is Nothing Then
                        currentLink = New WebElement.LinksManager.Link
                    Else
                        currentLink = Serialization.Clone(value)
                    End If

                    ' The property must carry a ConfigBiblio attribute. Without one, a critical
                    ' message box is shown and value is returned unchanged before the library form
                    ' is touched.
                    Dim config As zenleTro.WebElement.Common.Attributes.ConfigBiblio = context.PropertyDescriptor.Attributes(GetType(zenleTro.WebElement.Common.Attributes.ConfigBiblio))
                    If (config Is Nothing) Then
                        OEMsgBox(My.Resources.Text.MsgBox._0266, zenleTro.Modules.ModMsgBox.MsgBoxType.Critique, "")
                        Return value
                    End If
                    Dim cultureCode As String = Utils.GetPageCultureContext(context)
                    ' The library form reached through BaseForm.CurrentFrmLibrary is configured
                    ' through its properties before it is shown: the config, the SelectLink open
                    ' mode, the link text for the page culture, and the ExternalUrl flag. That
                    ' flag is True only when the current link's type, read with Nothing as
                    ' culture, is FreeUrl.
                    BaseForm.CurrentFrmLibrary.Config = config
                    BaseForm.CurrentFrmLibrary.OpenMode = zenleTro.Forms.FrmLibrary.EnuOpenMode.SelectLink
                    BaseForm.CurrentFrmLibrary.LinkValue = currentLink.GetLink(cultureCode)

                    If currentLink.GetLinkType(Nothing) = WebElement.LinksManager.Link.EnuLinkType.FreeUrl Then
                        BaseForm.CurrentFrmLibrary.ExternalUrl = True
                    Else
                        BaseForm.CurrentFrmLibrary.ExternalUrl = False
                    End If

                    ' Only Yes applies the choice; any other result returns the original value.
                    If service.ShowDialog(BaseForm.CurrentFrmLibrary) = DialogResult.Yes Then
                        ' For a culture other than "DEFAULT", a yes/no question is asked. Yes
                        ' clears the link with ClearLink(Nothing) and writes the new value under
                        ' "DEFAULT"; No writes it under the page culture only. For example,
                        ' culture fr with No gives UpdateLink(type, value, "fr"), while Yes gives
                        ' ClearLink then UpdateLink(type, value, "DEFAULT"). A Nothing culture
                        ' skips the question and is passed on as is.
                        If cultureCode IsNot Nothing AndAlso Not cultureCode.Equals("DEFAULT") Then
                            If OEMsgBox(My.Resources.Text.MsgBox._0265, zenleTro.Modules.ModMsgBox.MsgBoxType.Question_YesNo, "") = zenleTro.Modules.ModMsgBox.MsgBoxReturn.Yes Then
                                currentLink.ClearLink(Nothing)
                                cultureCode = "DEFAULT"
                            End If
                        End If
                        ' The link type and value are read back from the library form after it
                        ' closes, and are applied to currentLink, the clone, which is what the
                        ' grid receives.
                        currentLink.UpdateLink(BaseForm.CurrentFrmLibrary.LinkType, BaseForm.CurrentFrmLibrary.LinkValue, cultureCode)
                        Return currentLink
                    Else
                        Return value
                    End If
                End If
            End If
            Return MyBase.EditValue(context, provider, value)
        End Function

        Public Overrides Function GetEditStyle(ByVal context As System.ComponentModel.ITypeDescriptorContext) As System.Drawing.Design.UITypeEditorEditStyle
            If context IsNot Nothing And context.Instance IsNot Nothing Then
                Return UITypeEditorEditStyle.Modal
            End If
            Return MyBase.GetEditStyle(context)
        End Function


    End Class


End Namespace
