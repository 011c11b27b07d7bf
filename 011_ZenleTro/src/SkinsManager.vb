Imports DevExpress.UserSkins
Imports DevExpress.Skins
Imports DevExpress.LookAndFeel
Imports System.Reflection

Public Class SkinsManager

	Friend Shared Sub RegisterAssembly()
		SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.ZendeNix).Assembly)
		SkinManager.Default.RegisterAssembly(GetType(DevExpress.UserSkins.DrabeVia).Assembly)
	End Sub

	Friend Shared Sub LoadSkin()
		BonusSkins.Register()
		SkinManager.EnableFormSkins()

		' Light is the default, and an empty or unrecognised configured name falls back to it.
		Dim currentSkin As String = "ZendeNix"
		If Not String.IsNullOrEmpty(Tools.Common.ApplicationConfig.AppSkinName) Then
			Select Case Tools.Common.ApplicationConfig.AppSkinName
				Case "ZendeNix"
					currentSkin = Tools.Common.ApplicationConfig.AppSkinName
				Case "DrabeVia"
					currentSkin = Tools.Common.ApplicationConfig.AppSkinName
					' The dark skin also loads the dark image libraries by assembly name.
					System.Reflection.Assembly.Load("LibImg16_Dark")
					System.Reflection.Assembly.Load("LibImg32_Dark")
			End Select
		End If

		UserLookAndFeel.Default.SetSkinStyle(currentSkin)
		' GetSkinColor reads this name, so it must match the active skin.
		BaseForm.CurrentFrmMain.DefaultLook.LookAndFeel.SkinName = currentSkin
	End Sub

	Enum SkinItem
		HightLightText
	End Enum

	Friend Shared Function GetSkinColor(item As SkinItem) As Color
		Select Case BaseForm.CurrentFrmMain.DefaultLook.LookAndFeel.SkinName
			Case "ZendeNix"
				Select Case item
					Case SkinItem.HightLightText
						Return Color.FromArgb(255, 124, 161, 105)
				End Select
			Case "DrabeVia"
				Select Case item
					Case SkinItem.HightLightText
						Return Color.FromArgb(255, 247, 138, 9)
				End Select
		End Select
		' An unknown skin or item gives opaque black.
		Return Color.FromArgb(255, 0, 0, 0)
	End Function

End Class
