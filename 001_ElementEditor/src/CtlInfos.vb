Imports System.Windows.Forms
Imports ElementGeneric

Public Class CtlInfos
    ''' <summary>
    ''' Données de l'élément
    ''' </summary>
    Private _GData As GData

    Friend Event IsChanged(e As Windows.Forms.Control)

    ''' <summary>
    ''' Event Load de la window
    ''' </summary>
    Private Sub CtlInfos_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' Charge les propriétés dans le PropertyGrid via l'instance de GData
    ''' </summary>
    ''' <param name="data">Instance de GData</param>
    Friend Sub LoadData(ByVal data As GData)
        _GData = data
        ' The grid edits this Info object directly, so changes go straight into the GData passed
        ' in; data must not be Nothing.
        PropertyGrid.SelectedObject = _GData.Info
    End Sub

    ''' <summary>
    ''' Event Load de la zone de propriétés
    ''' </summary>
    Private Sub CtlProperty_Load(sender As Object, e As EventArgs) Handles Me.Load
        ElementGeneric.Common.ResizeDescriptionArea(PropertyGrid, 5)
    End Sub

    ''' <summary>
    ''' Event manifestation d'un changement
    ''' Appèle RaiseEvent IsChanged
    ''' </summary>
    ''' <param name="s">Objet à l'origine de l'event</param>
    ''' <param name="e">Parametres d'event</param>
    Private Sub PropertyGrid_PropertyValueChanged(ByVal s As Object, ByVal e As PropertyValueChangedEventArgs) Handles PropertyGrid.PropertyValueChanged
        ' Raised once per committed edit, passing this panel so the host can mark the element as
        ' modified.
        RaiseEvent IsChanged(Me)
    End Sub
End Class
