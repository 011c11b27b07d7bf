' Arranges page elements in named templates, each split into ordered lines, with each line holding
' an ordered list of elements. Templates maps names to Template objects, a Template holds its
' lines and a PositionMode, and a TemplateLine holds the elements. Lookups, deletions and
' replacements by element ID pass down this chain and stop at the first match. Lists are created
' lazily on first read, and Dispose walks the same chain, disposing every element.
Imports ZenleTro.WebElement.Elements
Imports ZenleTro.WebElement.StylesManager.CssItems.CssEnum

Namespace WebElement.Common

    <Serializable()> _
    Public Class Template : Implements IDisposable
        Private _PositionMode As PositionMode

        Friend Property PositionMode() As PositionMode
            Get
                Return _PositionMode
            End Get
            Set(ByVal value As PositionMode)
                _PositionMode = value
            End Set
        End Property

#Region " IDisposable "
        'Standard Member of IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Disposes each line, which disposes its elements, then releases the list. Reading
            ' TemplateLines afterwards builds a fresh empty list.
            If _TemplateLines Is Nothing Then Exit Sub
            For Each Item As TemplateLine In _TemplateLines
                Item.Dispose()
            Next
            _TemplateLines.Clear()
            _TemplateLines = Nothing
        End Sub
#End Region

        Public Sub New(ByVal PositionMode As PositionMode)
            _PositionMode = PositionMode
        End Sub

        Private _TemplateLines As List(Of TemplateLine)
        Friend Property TemplateLines() As List(Of TemplateLine)
            Get
                If _TemplateLines Is Nothing Then _TemplateLines = New List(Of TemplateLine)
                Return _TemplateLines
            End Get
            Set(ByVal value As List(Of TemplateLine))
                _TemplateLines = value
            End Set
        End Property

        ''' <summary>
        ''' Builds a new flat list on every read, in line order and then element order within each
        ''' line. Adding to or removing from that list leaves the lines unchanged.
        ''' </summary>
        Friend ReadOnly Property Elements() As List(Of Elements.ElementBase)
            Get
                Dim ElementBases As New List(Of Elements.ElementBase)
                For Each Item As TemplateLine In TemplateLines
                    ElementBases.AddRange(Item.Elements)
                Next
                Return ElementBases
            End Get
        End Property

        ''' <summary>
        ''' Stops at the first line that holds the ID. A line left empty by the deletion is removed
        ''' too. Returning right after the Remove keeps the For Each from moving on over the changed
        ''' list.
        ''' </summary>
        Friend Function DeleteElementByID(ByVal ID As String) As Boolean
            For Each TemplateLine As Common.TemplateLine In TemplateLines
                If TemplateLine.DeleteElementByID(ID) Then
                    If TemplateLine.Elements.Count = 0 Then
                        TemplateLines.Remove(TemplateLine)
                    End If
                    Return True
                End If
            Next
            Return False
        End Function

        Friend Function ReplaceElementByID(ByVal ID As String, ByVal NewElement As Elements.ElementBase) As Boolean
            For Each TemplateLine As Common.TemplateLine In TemplateLines
                If TemplateLine.ReplaceElementByID(ID, NewElement) Then
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' Returns the element's position inside its own line, not across the template, so pair it
        ''' with FindElementLineIndex. For example, the second element of the line at index 3 gives
        ''' 1 here and 3 there.
        ''' </summary>
        Friend Function FindElementIndex(ByVal ID As String) As Integer
            For Each TemplateLine As Common.TemplateLine In TemplateLines
                Dim Index As Integer = TemplateLine.FindElementIndex(ID)
                If Index > -1 Then Return Index
            Next
            Return -1
        End Function

        Friend Function FindElementLineIndex(ByVal ID As String) As Integer
            For IndexLine As Integer = 0 To TemplateLines.Count - 1
                If TemplateLines(IndexLine).FindElementIndex(ID) > -1 Then
                    Return IndexLine
                End If
            Next
            Return -1
        End Function


        ''' <summary>
        ''' NewLineIndex wins over LineIndex. A NewLineIndex from 0 to Count - 1 inserts a new empty
        ''' line there, pushing later lines down. Otherwise a valid LineIndex reuses that line, and
        ''' otherwise a new line is appended. PosIndex inserts inside the chosen line when in range;
        ''' otherwise the element goes last. With 3 lines, NewLineIndex = 3 and LineIndex = -1 start
        ''' a fourth line at the end.
        ''' </summary>
        Friend Sub AddElement(ByVal Element As Elements.ElementBase, Optional ByVal LineIndex As Integer = -1, Optional ByVal PosIndex As Integer = -1, Optional ByVal NewLineIndex As Integer = -1)
            Dim TemplateLine As TemplateLine
            If (NewLineIndex > -1) And NewLineIndex < TemplateLines.Count Then
                TemplateLine = New TemplateLine()
                TemplateLines.Insert(NewLineIndex, TemplateLine)
            ElseIf LineIndex > -1 And LineIndex < TemplateLines.Count Then
                TemplateLine = TemplateLines(LineIndex)
            Else
                TemplateLine = New TemplateLine()
                TemplateLines.Add(TemplateLine)
            End If

            If PosIndex > -1 And PosIndex < TemplateLine.Elements.Count Then
                TemplateLine.Elements.Insert(PosIndex, Element)
            Else
                TemplateLine.Elements.Add(Element)
            End If

        End Sub

    End Class


    <Serializable()> _
    Public Class TemplateLine : Implements IDisposable

#Region " IDisposable "
        'Standard Member of IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Elements are disposed along with their line, so an element still needed elsewhere
            ' must be taken out of the line first.
            If _Elements Is Nothing Then Exit Sub
            For Each Item As Elements.ElementBase In _Elements
                Item.Dispose()
            Next
            _Elements.Clear()
            _Elements = Nothing
        End Sub
#End Region

        Private _Elements As List(Of Elements.ElementBase)
        Friend Property Elements() As List(Of Elements.ElementBase)
            Get
                If _Elements Is Nothing Then _Elements = New List(Of Elements.ElementBase)
                Return _Elements
            End Get
            Set(ByVal value As List(Of Elements.ElementBase))
                _Elements = value
            End Set
        End Property

        ''' <summary>
        ''' Removes only the first element with the ID, and returning at once avoids continuing the
        ''' For Each over a modified list. An emptied line stays in place here;
        ''' Template.DeleteElementByID is what drops it.
        ''' </summary>
        Friend Function DeleteElementByID(ByVal ID As String) As Boolean
            For Each Element As ElementBase In Me.Elements
                If Element.ID = ID Then
                    Me.Elements.Remove(Element)
                    Return True
                End If
            Next
            Return False
        End Function

        ''' <summary>
        ''' The matching slot is overwritten in place, so NewElement takes the old element's line
        ''' and position. The old element is not disposed.
        ''' </summary>
        Friend Function ReplaceElementByID(ByVal ID As String, ByVal NewElement As ElementBase) As Boolean
            For Each Element As ElementBase In Me.Elements
                If Element.ID = ID Then
                    Me.Elements.Item(Me.Elements.IndexOf(Element)) = NewElement
                    Return True
                End If
            Next
            Return False
        End Function

        Friend Function FindElementIndex(ByVal ID As String) As Integer
            For IndexElement As Integer = 0 To Me.Elements.Count - 1
                If Me.Elements.Item(IndexElement).ID = ID Then
                    Return IndexElement
                End If
            Next
            Return -1
        End Function
    End Class

    <Serializable()> _
    Public Class Templates : Implements IDisposable
        Private _Templates As Dictionary(Of String, Template)
#Region " IDisposable "
        'Standard Member of IDisposable
        Public Sub Dispose() Implements IDisposable.Dispose
            If _Templates Is Nothing Then Exit Sub
            For Each Item As Template In _Templates.Values
                Item.Dispose()
            Next
            _Templates.Clear()
            _Templates = Nothing
        End Sub
#End Region

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Creates one empty template per name, all with the same PositionMode. A name repeated in
        ''' the array makes Dictionary.Add throw.
        ''' </summary>
        Public Sub New(ByVal TemplateNames As String(), ByVal PositionMode As PositionMode)
            For Each TemplateName As String In TemplateNames
                Templates.Add(TemplateName, New Template(PositionMode))
            Next
        End Sub

        Public ReadOnly Property Templates() As Dictionary(Of String, Template)
            Get
                If _Templates Is Nothing Then
                    _Templates = New Dictionary(Of String, Template)
                End If
                Return _Templates
            End Get
        End Property

        ''' <summary>
        ''' Default property: Templates("name") gives Nothing for an unknown name instead of
        ''' throwing.
        ''' </summary>
        Default Public ReadOnly Property Template(ByVal TemplateName As String) As Template
            Get
                If Templates.ContainsKey(TemplateName) Then
                    Return Templates(TemplateName)
                Else
                    Return Nothing
                End If
            End Get
        End Property

        Public ReadOnly Property Elements() As List(Of Elements.ElementBase)
            Get
                ' Dictionary defers rebuilding its entries after binary deserialization until
                ' OnDeserialization runs. Calling it here makes sure a restored dictionary is
                ' filled before it is enumerated.
                Templates.OnDeserialization(Nothing)
                Dim CElements As New List(Of Elements.ElementBase)
                For Each Item As KeyValuePair(Of String, Template) In Templates
                    CElements.AddRange(Item.Value.Elements)
                Next
                Return CElements
            End Get
        End Property

        ''' <summary>
        ''' This method and FindElementIndex scan the templates in the same order and take the first
        ''' template that holds the ID. For an ID used once, their results therefore refer to the
        ''' same template, though neither says which one it is.
        ''' </summary>
        Friend Function FindElementLineIndex(ByVal ID As String) As Integer
            For Each Template As KeyValuePair(Of String, Template) In Templates
                Dim Index As Integer = Template.Value.FindElementLineIndex(ID)
                If Index > -1 Then Return Index
            Next
            Return -1
        End Function
        Friend Function FindElementIndex(ByVal ID As String) As Integer
            For Each Template As KeyValuePair(Of String, Template) In Templates
                Dim Index As Integer = Template.Value.FindElementIndex(ID)
                If Index > -1 Then Return Index
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Deletes only from the first template that holds the ID. Template.DeleteElementByID also
        ''' removes any line that the deletion empties.
        ''' </summary>
        Friend Function DeleteElementByID(ByVal ID As String) As Boolean
            For Each Template As KeyValuePair(Of String, Template) In Templates
                If Template.Value.DeleteElementByID(ID) Then
                    Return True
                End If
            Next
            Return False
        End Function

        Friend Function ReplaceElementByID(ByVal ID As String, ByVal NewElement As Elements.ElementBase) As Boolean
            For Each Template As KeyValuePair(Of String, Template) In Templates
                If Template.Value.ReplaceElementByID(ID, NewElement) Then
                    Return True
                End If
            Next
            Return False
        End Function


        ''' <summary>
        ''' Adds a template if the name is new. For an existing name only PositionMode changes, and
        ''' its lines and elements are kept.
        ''' </summary>
        Public Sub SetTemplate(ByVal TemplateName As String, ByVal PositionMode As PositionMode)
            If Not Me.Templates.ContainsKey(TemplateName) Then
                Me.Templates.Add(TemplateName, New Template(PositionMode))
            Else
                Me.Templates(TemplateName).PositionMode = PositionMode
            End If
        End Sub

    End Class
End Namespace
