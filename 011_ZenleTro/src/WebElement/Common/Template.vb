' Lays out elements as an ordered list of lines, each line holding an ordered list of elements.
' Template finds, adds, replaces and deletes elements by ID by delegating to each TemplateLine,
' and removes a line once its last element is gone. While inheritance is active, removals and
' insertions go through indexes so that the InheritedPositions record stays in step.
' LocalizableCatAtt supplies property-grid category text read from a resource table.
Option Strict On
Option Explicit On
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Text

Imports zenleTro.WebElement.StylesManager.CssItems
Imports zenleTro.WebElement.StylesManager

Namespace WebElement.Common
#Region "Attribut localisé"
    <AttributeUsage(AttributeTargets.All)>
    Public Class LocalizableCatAtt : Inherits CategoryAttribute
        Private _ResourceManager As Resources.ResourceManager
        Private _Localized As Boolean
        Public Sub New(ByVal ressName As String)
            MyBase.New(ressName)
            _ResourceManager = My.Resources.Text.LocalizableAttribut.ResourceManager
        End Sub
        Public ReadOnly Property Category() As String
            Get
                Return GetLocalizedString(MyBase.Category)
            End Get
        End Property
        ''' <summary>
        ''' Returns an empty string, never Nothing, when the key has no text or the lookup throws.
        ''' </summary>
        Protected Overrides Function GetLocalizedString(ByVal value As String) As String
            Try
                Dim str As String = _ResourceManager.GetString(value)
                If Not String.IsNullOrEmpty(str) Then
                    Return str
                Else
                    Return ""
                End If
            Catch ex As Exception
                Return ""
            End Try
        End Function
    End Class
#End Region

    <Serializable>
    Public Class Template : Implements IDisposable
        Private _PositionMode As CssEnum.PositionMode
        ''' <summary>
        ''' Created on the first read of TemplateLines.
        ''' </summary>
        Private _TemplateLines As List(Of TemplateLine)
        Private _Overflow As CssEnum.Overflow
        Private _InheritedPositions As TemplateFusionMultiLayers.InheritedPositions

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each line In _TemplateLines
                line.Dispose()
            Next
            _TemplateLines.Clear()
            _TemplateLines = Nothing
        End Sub

        Public Sub New(positionMode As CssEnum.PositionMode, overflow As CssEnum.Overflow)
            MyBase.New()
            _PositionMode = positionMode
            _Overflow = overflow
        End Sub

        Friend Property PositionMode As CssEnum.PositionMode
            Get
                Return _PositionMode
            End Get
            Set(value As CssEnum.PositionMode)
                _PositionMode = value
            End Set
        End Property

        Friend ReadOnly Property TemplateLines As List(Of TemplateLine)
            Get
                If _TemplateLines Is Nothing Then
                    _TemplateLines = New List(Of TemplateLine)
                End If
                Return _TemplateLines
            End Get
        End Property

        ''' <summary>
        ''' Builds a new flat list on each read, in line order and then element order. Changing that
        ''' list does not change the template.
        ''' </summary>
        Friend ReadOnly Property Elements As List(Of Elements.ElementBase)
            Get
                Dim retval As New List(Of Elements.ElementBase)
                For Each line In TemplateLines
                    retval.AddRange(line.Elements)
                Next
                Return retval
            End Get
        End Property

        Public Property Overflow As CssEnum.Overflow
            Get
                Return _Overflow
            End Get
            Set(value As CssEnum.Overflow)
                _Overflow = value
            End Set
        End Property

        ''' <summary>
        ''' Created on first read, so IsActive can be tested without a null check.
        ''' </summary>
        Friend Property InheritedPositions As TemplateFusionMultiLayers.InheritedPositions
            Get
                If _InheritedPositions Is Nothing Then
                    _InheritedPositions = New TemplateFusionMultiLayers.InheritedPositions
                End If
                Return _InheritedPositions
            End Get
            Set(value As TemplateFusionMultiLayers.InheritedPositions)
                _InheritedPositions = value
            End Set
        End Property

        ''' <summary>
        ''' Deletes only the first match and drops its line once the line is empty. Returning right
        ''' after the change keeps the altered list from being enumerated further.
        ''' </summary>
        Friend Function DeleteElementByID(id As String) As Boolean
            For Each line As TemplateLine In TemplateLines
                If line.DeleteElementByID(id) Then
                    If line.Elements.Count = 0 Then
                        DeleteLine(line)
                    End If
                    Return True
                End If
            Next
            Return False 'not found
        End Function

        ''' <summary>
        ''' With inheritance active, removal goes by index so that OnDelete learns which position
        ''' disappeared. A line not in the list gives index -1.
        ''' </summary>
        Friend Sub DeleteLine(line As TemplateLine)
            If line IsNot Nothing Then
                If Not InheritedPositions.IsActive Then
                    TemplateLines.Remove(line) 'remove from apercu
                Else
                    Dim lineIndex = TemplateLines.IndexOf(line)
                    DeleteLineAt(lineIndex)
                End If
            End If
        End Sub

        ''' <summary>
        ''' The list changes only for an index in range, but OnDelete is called with the given index
        ''' in every case.
        ''' </summary>
        Friend Sub DeleteLineAt(lineIndex As Integer)
            If lineIndex >= 0 And lineIndex < TemplateLines.Count Then
                TemplateLines.RemoveAt(lineIndex)
            End If
            OnDeteleLine(lineIndex)
        End Sub

        Private Sub OnDeteleLine(delIndex As Integer)
            InheritedPositions.OnDelete(delIndex)
        End Sub

        Private Sub OnInsertLine(insIndex As Integer, Optional numInheritedLinesAfter As Integer = -1)
            InheritedPositions.OnInsert(insIndex, numInheritedLinesAfter)
        End Sub

        ''' <summary>
        ''' Ignores an empty lineID, a missing parent, or a line that would inherit from itself.
        ''' Every line with a matching ID, not just the first, takes the parent's ID and both
        ''' alignments.
        ''' </summary>
        Friend Sub FusionWithInheritedLine(lineID As String, parentLine As TemplateLine)
            If Not String.IsNullOrEmpty(lineID) AndAlso parentLine IsNot Nothing AndAlso Not String.Equals(lineID, parentLine.ID) Then
                Dim i = -1
                For Each line In TemplateLines
                    i += 1
                    If line.ID = lineID Then
                        line.InheritedID = parentLine.ID
                        line.HAlign = parentLine.HAlign
                        line.VAlign = parentLine.VAlign
                    End If
                Next
            End If
        End Sub

        ''' <summary>
        ''' Unlike AddElement, this does not set newElement.TemplateLine.
        ''' </summary>
        Friend Function ReplaceElementByID(id As String, newElement As Elements.ElementBase) As Boolean
            For Each line As TemplateLine In TemplateLines
                If line.ReplaceElementByID(id, newElement) Then
                    Return True
                End If
            Next
            Return False 'not found
        End Function

        ''' <summary>
        ''' Gives the position within the element's own line, not across the template. Pair it with
        ''' FindElementLineIndex: the second element of the third line gives 1 here and 2 there.
        ''' </summary>
        Friend Function FindElementIndex(id As String) As Integer
            For Each line As TemplateLine In TemplateLines
                Dim index = line.FindElementIndex(id)
                If index > -1 Then
                    Return index
                End If
            Next
            Return -1
        End Function

        Friend Function FindElementLineIndex(id As String) As Integer
            For i As Integer = 0 To TemplateLines.Count - 1
                If TemplateLines(i).FindElementIndex(id) > -1 Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Equals resolves to the shared Object.Equals, and TemplateLine defines no override, so
        ''' lines match by reference.
        ''' </summary>
        Friend Function FindLineIndex(line As TemplateLine) As Integer
            Dim i = -1
            For Each line2 As TemplateLine In TemplateLines
                i += 1
                If Equals(line2, line) Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' newLineIndex takes priority over lineIndex, and when neither index is in range a new
        ''' line is appended. With three lines, newLineIndex 1 inserts at 1 and reports OnInsert(1).
        ''' newLineIndex 3 is out of range, so with lineIndex -1 a line is appended and OnInsert(-1)
        ''' is reported.
        ''' </summary>
        Friend Sub AddElement(element As Elements.ElementBase, Optional lineIndex As Integer = -1, Optional posIndex As Integer = -1, Optional newLineIndex As Integer = -1, Optional posInfo As TemplateFusionMultiLayers.InsertPosInfo = Nothing)
            Dim line As TemplateLine
            If newLineIndex > -1 And newLineIndex < TemplateLines.Count Then
                'ajout ligne
                line = New TemplateLine()
                TemplateLines.Insert(newLineIndex, line)
                OnInsertLine(newLineIndex)
            ElseIf lineIndex > -1 And lineIndex < TemplateLines.Count Then
                'From secondary inherited line
                line = TemplateLines(lineIndex)
            Else
                'add new line (line by default)
                line = New TemplateLine()
                TemplateLines.Add(line)
                OnInsertLine(-1)
            End If
            element.TemplateLine = line
            ' A posIndex out of range, including one equal to Count, appends the element.
            If posIndex > -1 And posIndex < line.Elements.Count Then
                line.Elements.Insert(posIndex, element)
            Else
                line.Elements.Add(element)
            End If
        End Sub

        ''' <summary>
        ''' Gives every line a fresh random ID. InheritedID values that pointed at the old IDs are
        ''' left as they are.
        ''' </summary>
        Friend Sub UpdateLineIDs()
            For Each line In TemplateLines
                line.UpdateID()
            Next
        End Sub

    End Class

    <Serializable>
    Public Class TemplateLine : Implements IDisposable
        Private _ID As String
        Private _InheritedID As String  'parent line id
        Private _Elements As List(Of Elements.ElementBase)
        Private _HAlign As EnuHAlign
        Private _VAlign As EnuVAlign
        Private _InheritedPositions As TemplateFusionMultiLayers.InheritedPositions

        ''' <summary>
        ''' OEHAlignL and OEVAlignB are the 0 members, so a new line starts with them.
        ''' </summary>
        Public Enum EnuHAlign
            OEHAlignL
            OEHAlignC
            OEHAlignR
        End Enum

        Public Enum EnuVAlign
            OEVAlignB
            OEVAlignT
            OEVAlignM
        End Enum

        Public Sub New()
            MyBase.New()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            For Each el In _Elements
                el.Dispose()
            Next
            _Elements.Clear()
            _Elements = Nothing
        End Sub

        Public ReadOnly Property ID As String
            Get
                If _ID Is Nothing Then
                    UpdateID()
                End If
                Return _ID
            End Get
        End Property

        Public Property InheritedID As String
            Get
                Return _InheritedID
            End Get
            Set(value As String)
                _InheritedID = value
            End Set
        End Property

        Friend ReadOnly Property Elements As List(Of Elements.ElementBase)
            Get
                If _Elements Is Nothing Then
                    _Elements = New List(Of Elements.ElementBase)
                End If
                Return _Elements
            End Get
        End Property

        Public Property HAlign As EnuHAlign
            Get
                Return _HAlign
            End Get
            Set(value As EnuHAlign)
                _HAlign = value
            End Set
        End Property

        Public Property VAlign As EnuVAlign
            Get
                Return _VAlign
            End Get
            Set(value As EnuVAlign)
                _VAlign = value
            End Set
        End Property

        Friend Property InheritedPositions As TemplateFusionMultiLayers.InheritedPositions
            Get
                If _InheritedPositions Is Nothing Then
                    _InheritedPositions = New TemplateFusionMultiLayers.InheritedPositions
                End If
                Return _InheritedPositions
            End Get
            Set(value As TemplateFusionMultiLayers.InheritedPositions)
                _InheritedPositions = value
            End Set
        End Property

        ''' <summary>
        ''' Returning right after the deletion keeps the enumerator from running over the changed
        ''' list.
        ''' </summary>
        Friend Function DeleteElementByID(id As String) As Boolean
            For Each el In Elements
                If el.ID = id Then
                    DeleteElement(el)
                    Return True
                End If
            Next
            Return False 'not found
        End Function

        ''' <summary>
        ''' Mirrors Template.DeleteLine, with a plain removal when inheritance is inactive.
        ''' </summary>
        Private Sub DeleteElement(element As Elements.ElementBase)
            If Not InheritedPositions.IsActive Then
                Elements.Remove(element) 'remove from apercu
            Else
                DeleteElement(Elements.IndexOf(element))
            End If
        End Sub

        ''' <summary>
        ''' Unlike Template.DeleteLineAt, OnDelete runs here only when the index was in range.
        ''' </summary>
        Private Sub DeleteElement(delIndex As Integer)
            If delIndex >= 0 And delIndex < Elements.Count Then
                Elements.RemoveAt(delIndex)
                OnDeleteElement(delIndex)
            End If
        End Sub

        Private Sub OnDeleteElement(delIndex As Integer)
            InheritedPositions.OnDelete(delIndex)
        End Sub

        ''' <summary>
        ''' Swaps the element in place so that its position is kept, and the loop ends right after
        ''' the write.
        ''' </summary>
        Friend Function ReplaceElementByID(id As String, ByVal newElement As Elements.ElementBase) As Boolean
            For Each el In Elements
                If el.ID = id Then
                    Elements(Elements.IndexOf(el)) = newElement
                    Return True
                End If
            Next
            Return False 'not found
        End Function

        Friend Function FindElementIndex(id As String) As Integer
            For i As Integer = 0 To Elements.Count - 1
                If Elements(i).ID = id Then
                    Return i
                End If
            Next
            Return -1
        End Function

        ''' <summary>
        ''' Produces "TL" plus the first 16 hex digits of a new GUID with the hyphens removed, 18
        ''' characters in all. Calling it again changes the line's identity.
        ''' </summary>
        Friend Sub UpdateID()
            _ID = "TL" & Guid.NewGuid.ToString.Replace("-", "").Substring(0, 16)
        End Sub

    End Class

End Namespace
