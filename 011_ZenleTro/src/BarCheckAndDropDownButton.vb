Imports DevExpress.XtraBars

''' <summary>
''' gestion des boutons avec bNrop de btn menu
''' </summary>
''' <remarks></remarks>
Friend Class BarCheckAndDropDownButton
  Inherits BarButtonItem

  Private m_actAsCheck As Boolean

  Friend Property ActAsCheck() As Boolean
    Get
      Return m_actAsCheck
    End Get
    Set(ByVal value As Boolean)
      m_actAsCheck = value
    End Set
  End Property

  'lets us use both buttons and enables buttons with a dropdown to be pushed in
  Public Overrides ReadOnly Property CanDown() As Boolean
    Get
      ' The button may stay down when the base allows it, or when ActAsCheck is set and the
      ' style is Check.
      If Not MyBase.CanDown Then
        If Not ActAsCheck OrElse ButtonStyle <> BarButtonStyle.Check Then
          Return False
        End If
      End If
      Return True
    End Get
  End Property

  Protected Overrides Sub OnClick(ByVal link As BarItemLink)
    ' Drop-down buttons never toggle. The toggle runs before MyBase.OnClick, so click handlers
    ' run after it.
    If ActAsCheck AndAlso ButtonStyle <> BarButtonStyle.DropDown Then
      Toggle()
    End If
    MyBase.OnClick(link)
  End Sub

  Public Sub New()
    ActAsCheck = True
    ButtonStyle = BarButtonStyle.Check
  End Sub


End Class
