Imports DevExpress.XtraEditors
Imports System.ComponentModel

Partial Public Class OEXtraUserControl
	Inherits XtraUserControl

	Public Sub New()
		Me.InitializeComponent()
	End Sub

	''' <summary>
	''' DesignMode alone misses nested controls, so the Visual Studio designer flag and every
	''' parent's site are also checked.
	''' </summary>
	Friend ReadOnly Property IsInDesignMode As Boolean
		Get
			If DesignMode Then
				Return True
			Else
				' check for MonoDevelop or VS running
				' in Designer 
				If LicenseManager.UsageMode = LicenseUsageMode.Designtime Then
					Return True
				Else
					' also check parent(s)
					Dim ctrl As Control = Me
					' Climbs to the top-level parent, and any parent in design mode counts.
					Do Until ctrl Is Nothing
						If ctrl.Site IsNot Nothing AndAlso ctrl.Site.DesignMode Then
							Return True
						End If
						ctrl = ctrl.Parent
					Loop
					Return False
				End If
			End If
		End Get
	End Property

End Class
