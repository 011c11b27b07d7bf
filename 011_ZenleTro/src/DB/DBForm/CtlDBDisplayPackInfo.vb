Imports zenleTro.DB.Packs

Namespace DB.DBForm
    ''' <summary>
    ''' Shows the name, category, version, author and description of a pack. A click anywhere on it
    ''' raises Click (FrmDBDisplayPackInfo hides itself then).
    ''' </summary>
    Public Class CtlDBDisplayPackInfo
        Inherits UserControl

        Private ReadOnly _Text As New Label With {.Dock = DockStyle.Fill, .AutoSize = False}
        Private _PackInfo As DBPackInfo

        Public Sub New()
            Controls.Add(_Text)
            AddHandler _Text.Click, Sub(s, e) OnClick(e)
        End Sub

        Public Property PackInfo As DBPackInfo
            Get
                Return _PackInfo
            End Get
            Set(value As DBPackInfo)
                _PackInfo = value
                _Text.Text = Describe(value)
            End Set
        End Property

        Private Shared Function Describe(info As DBPackInfo) As String
            If info Is Nothing Then Return ""
            Dim lang As String = info.DefaultLangCode
            Dim ls = Function(l As WebElement.DataType.LocalizableString) If(l Is Nothing, "", l.GetValue(lang))
            Return ls(info.Name) & Environment.NewLine &
                ls(info.Category) & " / " & ls(info.SubCategory) & Environment.NewLine &
                info.Version & "  " & ls(info.Author) & Environment.NewLine & Environment.NewLine &
                ls(info.Description)
        End Function

    End Class
End Namespace
