Imports zenleTro.Tools.Various
Imports zenleTro.WebElement.Elements
Imports zenleTro.WebElement.Editors

Public Class ElementEditorService
	Implements Design.IWindowsFormsEditorService

	Private _Element As ElementBase

	Public Sub New(element As ElementBase)
		_Element = element
	End Sub

	Public Sub CloseDropDown() Implements Design.IWindowsFormsEditorService.CloseDropDown

	End Sub

	Public Sub DropDownControl(control As System.Windows.Forms.Control) Implements Design.IWindowsFormsEditorService.DropDownControl

	End Sub

	''' <summary>
	''' Only ShowDialog does anything, so only modal editors can return a value here.
	''' </summary>
	Public Function ShowDialog(dialog As System.Windows.Forms.Form) As DialogResult Implements Design.IWindowsFormsEditorService.ShowDialog
		Return dialog.ShowDialog()
	End Function

	Friend Sub OpenProperty(propertyName As String)
		' Property names are matched ignoring case.
		Dim prp As ComponentModel.PropertyDescriptor = ComponentModel.TypeDescriptor.GetProperties(_Element).Find(propertyName, True)
		Dim editor As Drawing.Design.UITypeEditor = DirectCast(prp.GetEditor(GetType(Drawing.Design.UITypeEditor)), Drawing.Design.UITypeEditor)
		Dim serviceContainer As New ComponentModel.Design.ServiceContainer()
		serviceContainer.AddService(GetType(Design.IWindowsFormsEditorService), Me)
		Dim oldValue = prp.GetValue(_Element)
		Dim newValue = editor.EditValue(New ITypeDescriptorContextImpl(propertyName, _Element), serviceContainer, oldValue)
		' Reference comparison: an editor that changes the same object in place and returns it
		' causes no undo entry, no refresh and no PageUpdated.
		If Not oldValue Is newValue Then
			Dim undo As New List(Of ElementBase)
			' The clone is taken before SetValue, so it holds the old state.
			undo.Add(Serialization.Clone(_Element))
			prp.SetValue(_Element, newValue)
			PageUpdateElementByPropertyMode(undo, _Element, propertyName)
			BaseForm.CurrentFrmPageEdit.PageUpdated = True
		End If
	End Sub

End Class
