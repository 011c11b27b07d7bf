' Maps database entry types to single-letter statement type codes and short display labels. It
' also lazily builds a shared table that expands each type into its field types plus a parallel
' list of field names. Reading either TypeFields or TypeFieldNames triggers _InitTypes on first
' access. That method gives every enum value below 100 one unnamed field of its own type, then
' adds the multi-field complex types. __AddTypeField always appends to both dictionaries together,
' so the name at position i belongs to the field type at position i.
Namespace DB.DBSrc
    ''' <summary>
    ''' Database Entry Types
    ''' </summary>
    ''' <remarks></remarks>
    Public Class DBTypes
        ' Private fields
        Private Shared _Types As Dictionary(Of EnuDBType, List(Of EnuDBType))
        ''' <summary>
        ''' Both dictionaries stay Nothing until _InitTypes runs, and afterwards they always hold
        ''' the same keys with equally long lists.
        ''' </summary>
        Private Shared _TNames As Dictionary(Of EnuDBType, List(Of String))

        ' Functions
        Public Shared Function SQLType(t As EnuDBType) As String
            ' Define DB statement type 
            ' --------------------------------------
            Dim sqlT As String = "s"
            ' tInt, tAutoInc, tBoolean and tForeignKey all map to "i" and tDouble maps to "d".
            ' Every other type, including text, link and the complex types, falls back to "s".
            Select Case t
                Case EnuDBType.tInt
                    sqlT = "i"
                Case EnuDBType.tDouble
                    sqlT = "d"
                Case EnuDBType.tAutoInc
                    sqlT = "i"
                Case EnuDBType.tBoolean
                    sqlT = "i"
                Case EnuDBType.tForeignKey
                    sqlT = "i"
                Case Else
                    sqlT = "s"
            End Select
            Return sqlT
        End Function

        ''' <summary>
        ''' print information for type
        ''' </summary>
        ''' <param name="t"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared Function PrintType(t As EnuDBType) As String
            Select Case t
                Case EnuDBType.tAutoInc
                    Return "Auto#"
                Case EnuDBType.tText
                    Return "Txt"
                Case EnuDBType.tInt
                    Return "Num #"
                Case EnuDBType.tDouble
                    Return "Num #.#"
                Case EnuDBType.tBoolean
                    Return "Bool Y/N"
                Case EnuDBType.tForeignKey
                    Return "FKey->"
                Case EnuDBType.tLocalizable
                    Return "TxtML"
                Case EnuDBType.tLink
                    Return "Link"
                Case Else
                    Return "?"
            End Select
        End Function

        ''' <summary>
        ''' Add sub-type field (image:url)
        ''' </summary>
        ''' <param name="cmplType">image</param>
        ''' <param name="smpName">url</param>
        ''' <param name="smpType">text</param>
        ''' <remarks></remarks>
        Private Shared Sub __AddTypeField(cmplType As EnuDBType, smpName As String, smpType As EnuDBType)
            ' Safety check
            If Not _Types.ContainsKey(cmplType) Then
                ' Only _Types is checked, but both lists are created here at the same moment, so
                ' _TNames can never lack a key that _Types has.
                _Types(cmplType) = New List(Of EnuDBType)
                _TNames(cmplType) = New List(Of String)
            End If

            ' Add new sub-type to list
            _TNames(cmplType).Add(smpName)
            _Types(cmplType).Add(smpType)
        End Sub

        ''' <summary>
        ''' Init Dictionary of entries
        ''' </summary>
        ''' <remarks></remarks>
        Private Shared Sub _InitTypes()
            ' Safety check
            If _Types IsNot Nothing Then
                ' Returning early makes repeated calls harmless and keeps any types added later
                ' from being wiped.
                Exit Sub
            End If

            ' the following may not be set to read-only. We add types dynamically
            ' for example, when searching a translation language
            _Types = New Dictionary(Of EnuDBType, List(Of EnuDBType))
            _TNames = New Dictionary(Of EnuDBType, List(Of String))

            ' add types 0..99 (single types) automatically!
            Dim tAll = [Enum].GetValues(GetType(EnuDBType))
            For Each tA In tAll
                ' Values below 100 are single types and become one field with an empty name, for
                ' example tText gives names [""] and types [tText].
                If tA < 100 Then
                    __AddTypeField(tA, "", tA)
                End If
            Next

            ' ---------------------------------------------------
            ' Add complex data types (automatically)
            ' ---------------------------------------------------
            ' Add complex - Type: Image
            __AddTypeField(EnuDBType.tcImage, "URL", EnuDBType.tText)
            ' After these two calls tcImage holds names ["URL","Title"] and types [tText,tText].
            __AddTypeField(EnuDBType.tcImage, "Title", EnuDBType.tText)

            ' Add complex - Type: Link
            __AddTypeField(EnuDBType.tcLink, "URL", EnuDBType.tText)
            __AddTypeField(EnuDBType.tcLink, "Title", EnuDBType.tText)
            ' tcLink ends with three pairs; index 2 pairs the name "Type" with tInt.
            __AddTypeField(EnuDBType.tcLink, "Type", EnuDBType.tInt)

        End Sub

        Public Shared ReadOnly Property TypeFields(type As EnuDBType) As List(Of EnuDBType)
            Get
                ' The returned list is the shared instance held in the dictionary, so a caller
                ' that changes it changes it for every later caller.
                If _Types Is Nothing Then
                    _InitTypes()
                End If
                If Not _Types.ContainsKey(type) Then
                    ' Any type that never received fields, such as a value of 100 or more with no
                    ' complex definition, yields Nothing, so callers must check for it.
                    Return Nothing
                Else
                    Return _Types(type)
                End If
            End Get
        End Property

        Public Shared ReadOnly Property TypeFieldNames(type As EnuDBType) As List(Of String)
            Get
                ' This checks _TNames instead of _Types, which works because _InitTypes creates
                ' both together.
                If _TNames Is Nothing Then
                    _InitTypes()
                End If
                If Not _TNames.ContainsKey(type) Then
                    Return Nothing
                Else
                    Return _TNames(type)
                End If
            End Get
        End Property

    End Class
End Namespace
