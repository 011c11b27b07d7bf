Imports zenleTro.DB.DBSrc
Imports zenleTro.DB.DBValues
Imports zenleTro.WebElement.DataType

Namespace DB.DBElem
    ''' <summary>
    ''' Dynamic Element Property with associated DB Values (e.g. List of Rows).
    ''' Only DB Values (Source) may be passed to DB Actions 
    ''' </summary>
    ''' <remarks></remarks>
    <Serializable()> Public Class DBElementProperty

        Private _ParentEl As DBElement

        Public Property OEName As LocalizableString
            Get
                If _OEName Is Nothing Then _OEName = New LocalizableString
                Return _OEName
            End Get
            Set(value As LocalizableString)
                _OEName = value
            End Set
        End Property
        Private _OEName As LocalizableString

        Public Property OEDescription As LocalizableString
            Get
                ' The description is stored on the first value, not on the property. With no
                ' values, reads give Nothing and writes are dropped.
                If Values.Count < 1 Then Return Nothing
                Return Values(0).OEDescription
            End Get
            Set(value As LocalizableString)
                If Values.Count > 0 Then Values(0).OEDescription = value
            End Set
        End Property

        ''' <summary>
        ''' Property Name
        ''' </summary>
        ''' <remarks>all "."-characters are removed from the property name</remarks>
        Private _Name As String
        ''' <summary>
        ''' Property Name
        '''  </summary>
        ''' <param name="fieldInd">No Value or Negative Value returns the Main Name, positive Value the name of the Component / Field</param>
        ''' <remarks></remarks>
        Public ReadOnly Property Name(Optional fieldInd As Integer = -1) As String
            Get
                If fieldInd < 0 Then Return _Name
                If fieldInd > 0 Then
                    ' An out-of-range positive index gives Nothing, which JSONAddFNameValuePairs
                    ' treats as the end.
                    If _TypeFieldNames Is Nothing OrElse fieldInd >= _TypeFieldNames.Count Then Return Nothing
                End If
                ' Single-field types return the bare name for every index. Example: "Address" with
                ' fields Street and City gives Name(0) = "Address.Street" and Name(1) =
                ' "Address.City".
                If _TypeFieldNames Is Nothing OrElse _TypeFieldNames.Count < 2 Then Return _Name
                Return _Name & "." & _TypeFieldNames(fieldInd)
            End Get
        End Property

        ''' <summary>
        ''' Checks if a Name is Taken and Sets Name. 
        ''' </summary>
        ''' <param name="newName"></param>
        ''' <returns>name set</returns>
        ''' <remarks></remarks>
        Public Function SetNameUnique(newName As String) As String
            If S0(newName) OrElse _ParentEl Is Nothing OrElse S0(_Name) Then Return Nothing
            ' Also returns Nothing when the current name is empty, so an unnamed property cannot
            ' be named here.
            If _Name = newName Then Return _Name

            Dim nameOK As Boolean
            Do
                nameOK = True

                For Each ep As DBElementProperty In _ParentEl.Properties
                    If Not ep Is Nothing Then
                        If Me.Equals(ep) = False Then
                            If ep.Name = newName Then
                                nameOK = False
                                ' Each collision increments the name and restarts the whole scan,
                                ' because the new name may clash with a property that was already
                                ' checked.
                                newName = DBTools.IncName(newName)
                            End If
                        End If
                    End If
                Next
            Loop While nameOK = False
            _Name = newName
            Return newName
        End Function

        Private _Type As EnuDBType
        Private _TypeFields As List(Of EnuDBType)
        Private _TypeFieldNames As List(Of String)

        ''' <summary>
        ''' Type of DBValue required by this Property
        ''' </summary>
        ''' <remarks>If an Item is added, check TypeFields and the current value (enlargen DBVAlue list)</remarks>
        Public ReadOnly Property Type As EnuDBType
            Get
                Return _Type
            End Get
        End Property

        ''' <summary>
        ''' Returns all the TypeFields for the Given Tye
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property TypeFields As List(Of EnuDBType)
            Get
                Return _TypeFields
            End Get
        End Property

        ''' <summary>
        ''' Values of this Property
        ''' </summary>
        ''' <remarks></remarks>
        Public Property Values As List(Of DBValue)
            Get
                If _Values Is Nothing Then _Values = New List(Of DBValue)
                Return _Values
            End Get
            Set(value As List(Of DBValue))
                _Values = value
            End Set
        End Property
        Private _Values As List(Of DBValue)

        Public ReadOnly Property Value(fieldName As String) As DBValue
            Get
                If Values.Count < 1 Then Return Nothing
                ' Only the part after the last dot is used, so "Address.City" and "City" find the
                ' same value.
                fieldName = DBTools.LastInSplit(fieldName, ".")

                ' A single-value property also answers to its own name.
                If fieldName = Me.Name() AndAlso Values.Count = 1 Then Return Values(0)

                Dim ind As Integer = 0
                'If Types OK access value there
                For Each sfntfc As String In _TypeFieldNames
                    If fieldName = sfntfc Then
                        If ind >= Values.Count Then Return Nothing
                        Return Values(ind)
                    End If

                    ind += 1
                Next
                Return Nothing
            End Get
        End Property
        Public ReadOnly Property ParentPage As WebElement.Page
            Get
                If _ParentEl Is Nothing OrElse _ParentEl.LinkedWEl Is Nothing Then Return Nothing
                Return _ParentEl.LinkedWEl.Page
            End Get
        End Property

        Public Property AvailableAsEventParameter As Boolean
            Get
                Return _AvailableAsEventParameter
            End Get
            Set(value As Boolean)
                _AvailableAsEventParameter = value
                If ParentPage.DB.DynEventParamsContainer Is Nothing Then Return
            End Set
        End Property
        Private _AvailableAsEventParameter As Boolean

        Private Sub _ClearValues()
            If Values.Count > 0 Then
                ' Dispose also removes each value from the page structure's list.
                For Each v As DBValue In Values
                    v.Dispose()
                Next
            End If
            Values.Clear()
        End Sub

        ''' <summary>
        ''' Create new DBElementProperty to its parent Element besides the parent, it is not necessary to pass any parameters
        ''' </summary>
        ''' <param name="parent">Name of the StructElement this Property should fit to</param>
        ''' <param name="pName">Name of the new Property</param>
        ''' <param name="pType">Type of the new Property</param>
        ''' <remarks></remarks>
        Public Sub New(parent As DBElement, pName As String, pType As EnuDBType)
            _ParentEl = parent
            _Name = pName
            _Type = pType
            _TypeFields = DBTypes.TypeFields(pType)
            _TypeFieldNames = DBTypes.TypeFieldNames(pType)


            'Add Values
            For Each ftyp As EnuDBType In _TypeFields
                ' One value per type field, each created with the property type pType and
                ' registered in the page structure.
                Dim nVal As New DBValue(ParentPage.DB, pType)
                Values.Add(nVal)
            Next

            If Not _ParentEl Is Nothing Then
                _ParentEl.AddProperty(Me)
            End If
        End Sub

        ''' <summary>
        ''' Add All Values of the Property to the Given ValueList
        ''' </summary>
        ''' <param name="valList"></param>
        ''' <remarks></remarks>
        Public Sub AddValuesTo(valList As List(Of DBValue))
            If valList Is Nothing Or _Values Is Nothing Then Return
            ' Adds the same objects, so changes through valList affect this property.
            valList.AddRange(_Values)
        End Sub
        ''' <summary>
        ''' Add values to a JSON dictionary (renderdata). Search matching name/ValListIndex Pairs in DBElement and pass them since a Value can
        ''' be added and subtracted to the List any time. Therefore the ValueList is not used, but JSONAdd is called on each DBElementProerpty
        ''' 
        ''' </summary>
        ''' <param name="jsonContainer">Data Container Object</param>
        ''' <remarks></remarks>
        Public Sub JSONAddFNameValuePairs(jsonContainer As Dictionary(Of String, Integer))
            For i = 0 To Me.TypeFields.Count - 1
                ' Stops at the first missing value or unnamed field; later fields are not written.
                If i >= _Values.Count Then Exit For
                Dim fName As String = Me.Name(i)
                If DBTools.S0(fName) Then Exit For

                Dim dbv As DBValue = _Values(i)
                If dbv Is Nothing Then Exit For

                ' Maps the field name to the index in the page list, or -1 when the value is not
                ' listed there. An existing key is overwritten.
                jsonContainer(fName) = dbv.IndexInPage
            Next
        End Sub

    End Class

End Namespace
