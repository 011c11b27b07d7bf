' Holds one serialized styles skin model as bytes, tied to an element's unique name. The Data
' setter accepts only models whose ElementUniqueName matches, turns them into a permanent default
' model and re-serializes them. A mismatch or any failure shows a message box and leaves the
' stored bytes unchanged.
Imports zenleTro.WebElement.StylesManager

<Serializable()> _
Public Class GStylesModel

    '--------------------------------------------------
    '10-12-2017
    '--------------------------------------------------
    Private ReadOnly _UniqueName As String

    Public Sub New(uniqueName As String)
        _UniqueName = uniqueName
    End Sub


    '--------------------------------------------------
    '22-11-2017
    'All dat votage in binary array
    '--------------------------------------------------
    <NonSerialized()> _
    Private _Data As Byte()

    ''' <summary>
    ''' _Data is not serialized with this object, so Exist is False after deserialization until Data
    ''' is set again.
    ''' </summary>
    Public Property Data As Byte()
        Get
            Return _Data
        End Get
        Set(value As Byte())
            Try
                Dim sm As StylesSkinModel = CType(zenleTro.Serialization.DeserializeFromByteArray(value, Nothing, False, False), StylesSkinModel)

                If Not sm.ElementUniqueName.Equals(_UniqueName) Then
                    MsgBox(My.Resources.MsgBox._0022, MsgBoxStyle.Critical)
                    Exit Property
                End If

                ' Whatever name and type the incoming model had, the stored copy is always named
                ' Default, not temporary, and of type Model.
                sm.UniqueName = "Default"
                sm.IsTemporary = False
                sm.ModelType = StylesSkinModel.MType.Model
                _Data = zenleTro.Serialization.SerializeToByteArray(sm, False)

            Catch ex As Exception
                MsgBox(My.Resources.MsgBox._0023, MsgBoxStyle.Critical)

            End Try
        End Set
    End Property

    Public Function Exist() As Boolean
        If _Data Is Nothing OrElse _Data.Length = 0 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Shows (StylesModel) only when bytes exist, and an empty string otherwise.
    ''' </summary>
    Public Overrides Function ToString() As String
        If Exist() Then
            Return "(StylesModel)"
        End If
        Return ""
    End Function

End Class
