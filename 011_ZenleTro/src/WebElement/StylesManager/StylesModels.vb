' Keeps the in-memory list of skin models and looks models up by element name, model name, full
' name and model type. FilterByWEName picks the models an element may use: those bound to it by
' ElementUniqueName plus the shared-common ones, optionally narrowed to one type. FindModel then
' searches that subset by UniqueName. FilterByElements runs this lookup for each element and also
' resets an element's parent link when its model no longer exists.
Namespace WebElement.StylesManager
    Public Class StylesModels

#Region "Properties"

        Private _Models As List(Of StylesSkinModel)
        ''' <summary>
        ''' Created empty on first read, so Models is not Nothing unless it is set to Nothing.
        ''' DeleteByMType replaces the whole list through the setter.
        ''' </summary>
        Friend Property Models As List(Of StylesSkinModel)
            Get
                If _Models Is Nothing Then _Models = New List(Of StylesSkinModel)
                Return _Models
            End Get
            Set(value As List(Of StylesSkinModel))
                _Models = value
            End Set
        End Property

#End Region

#Region "Find"

        ''' <summary>
        ''' Returns the first model, among those FilterByWEName allows for the element, whose
        ''' UniqueName equals skinName, or Nothing. With mType None, models of any type qualify.
        ''' </summary>
        Friend Function FindModel(ByVal elementUniqueName As String, ByVal skinName As String, Optional ByVal mType As StylesSkinModel.MType = StylesSkinModel.MType.None) As StylesSkinModel
            For Each itemStyle In FilterByWEName(elementUniqueName, mType)
                If String.Equals(itemStyle.UniqueName, skinName) Then Return itemStyle
            Next
            Return Nothing
        End Function

        Friend Function FindModel(ByVal elementUniqueName As String) As StylesSkinModel
            ' The name "Default" never resolves to a model, and a Nothing argument throws
            ' NullReferenceException here. This overload matches UniqueName against the argument,
            ' not ElementUniqueName.
            If elementUniqueName.Equals("Default") Then Return Nothing
            For Each itemStyle In Models
                If String.Equals(itemStyle.UniqueName, elementUniqueName) Then Return itemStyle
            Next
            Return Nothing
        End Function

        Friend Function FindModelFullNameExist(ByVal fullName As String) As Boolean
            For Each st In Models
                If st.FullName.Equals(fullName) Then Return True
            Next
            Return False
        End Function

        Friend Sub DeleteByMType(ByVal mType As StylesSkinModel.MType)
            ' Builds a new list instead of removing inside the For Each, since List(Of T) throws
            ' if changed while it is enumerated. Code still holding the old list reference keeps
            ' seeing the removed models.
            Dim newCollection As New List(Of StylesSkinModel)
            For Each model In Models
                If Not model.ModelType = mType Then newCollection.Add(model)
            Next
            Models = newCollection
        End Sub

        Friend Function FilterByElements(ByVal elements As List(Of Elements.ElementBase)) As List(Of StylesSkinModel)
            Dim list As New List(Of StylesSkinModel)
            For Each element In elements
                Dim FinalSkin = FindModel(element.UniqueName, element.StylesSkin.ParentModelName, StylesSkinModel.MType.Site)
                ' When no Site model matches, the element's ParentModelName is reset to "Default",
                ' so this call changes the elements as well as returning a list.
                If FinalSkin IsNot Nothing Then
                    ' Several elements can resolve to the same model; IndexOf keeps only its first
                    ' occurrence.
                    If list.IndexOf(FinalSkin) > -1 Then Continue For
                    list.Add(FinalSkin)
                Else
                    ''Remove Parent Model Link, because deleted on another Skin-Model
                    element.StylesSkin.ParentModelName = "Default"
                End If
            Next
            Return list
        End Function

        Friend Function FilterByWEName(ByVal elementUniqueName As String, Optional ByVal mType As StylesSkinModel.MType = StylesSkinModel.MType.None) As List(Of StylesSkinModel)
            Dim list As New List(Of StylesSkinModel)
            ' An empty or Nothing name gives an empty list.
            If String.IsNullOrEmpty(elementUniqueName) Then Return list
            If mType = StylesSkinModel.MType.None Then
                For Each itemStyle In Models
                    ' SharedCommon models are offered to every element except "XBody", and any
                    ' model whose ElementUniqueName matches is offered too. Example: for "Menu1",
                    ' a shared model and a model bound to "Menu1" both qualify, while for "XBody"
                    ' only models bound to "XBody" do.
                    If ((Not elementUniqueName.Equals("XBody") And itemStyle.SharedCommon) OrElse String.Equals(itemStyle.ElementUniqueName, elementUniqueName)) Then list.Add(itemStyle)
                Next
            Else
                For Each itemStyle In Models
                    If ((Not elementUniqueName.Equals("XBody") And itemStyle.SharedCommon) OrElse String.Equals(itemStyle.ElementUniqueName, elementUniqueName)) And itemStyle.ModelType.Equals(mType) Then list.Add(itemStyle)
                Next
            End If
            Return list
        End Function

#End Region

    End Class
End Namespace
