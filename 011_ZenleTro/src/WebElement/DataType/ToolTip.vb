' Describes the settings of a tooltip: its localized text, show event, delay, colors, CSS and the
' two anchor points that join the tip to its target. The anchor points are kept as EnuTarget
' values and only turned into text by GetTipJoint and GetTargetJoint, which both pass through the
' private ConvertTarget. Text is created on first read, and the Css setter strips quote characters
' before storing.
Imports System.Drawing.Design
Imports System.ComponentModel
Imports zenleTro.WebElement.Editors.Converter
Imports zenleTro.WebElement.Common.Attributes

Namespace WebElement.DataType

    ''' <summary>
    ''' Class ToolTip
    ''' </summary>
    <Serializable()> Public Class ToolTip


        ''' <summary>
        ''' Available events
        ''' </summary>
        Public Enum EnuShowEvent
            ''' <summary>
            ''' No explicit values are given, so MouseOver is 0, Click 1 and PageLoad 2, and a new
            ''' instance's ShowEvent is MouseOver.
            ''' </summary>
            MouseOver
            [Click]
            [PageLoad]
        End Enum
        ''' <summary>
        ''' Available joint points
        ''' </summary>
        Public Enum EnuTarget
            ''' <summary>
            ''' Numbering starts at 1, so the default 0 held by an unset TipJoint or TargetJoint
            ''' matches no member and converts to an empty string.
            ''' </summary>
            TopLeft = 1
            TopMiddle = 2
            TopRight = 3
            LeftTop = 4
            LeftMiddle = 5
            LeftBottom = 6
            RightTop = 7
            RightMiddle = 8
            RightBottom = 9
            BottomLeft = 10
            BottomMiddle = 11
            BottomRight = 12
        End Enum

        Dim _Text As LocalizableString
        ''' <summary>
        ''' Starts at 0.2; the setter accepts any Single without checking its range.
        ''' </summary>
        Dim _Delai As Single = 0.2
        Dim _ShowEvent As EnuShowEvent
        ''' <summary>
        ''' Nullable so that Nothing can mark a color as not chosen, apart from any real color
        ''' value.
        ''' </summary>
        Dim _BackgroundColor As Nullable(Of Color)
        Dim _BorderColor As Nullable(Of Color)
        Dim _TextColor As Nullable(Of Color)
        Dim _CursorAttach As Boolean
        Dim _TipJoint As EnuTarget
        Dim _TargetJoint As EnuTarget
        ''' <summary>
        ''' Holds the CSS text already stripped of quotes by the Css setter; assigning the field
        ''' directly would bypass that step.
        ''' </summary>
        Dim _Css As String

        Public ReadOnly Property Text As LocalizableString
            Get
                ' Created on first read so Text never returns Nothing and can be filled in place
                ' even though the property has no setter.
                If _Text Is Nothing Then
                    _Text = New LocalizableString
                End If
                Return _Text
            End Get
        End Property

        ''' <summary>
        ''' Get / Set Delai
        ''' </summary>
        Public Property Delai As Single
            Get
                Return _Delai
            End Get
            Set(value As Single)
                _Delai = value
            End Set
        End Property

        ''' <summary>
        ''' Site on target  
        ''' </summary>
        Public Property TargetJoint As EnuTarget
            Get
                Return _TargetJoint
            End Get
            Set(value As EnuTarget)
                _TargetJoint = value
            End Set
        End Property

        ''' <summary>
        ''' Point site on tip
        ''' </summary>
        Public Property TipJoint As EnuTarget
            Get
                Return _TipJoint
            End Get
            Set(value As EnuTarget)
                _TipJoint = value
            End Set
        End Property

        ''' <summary>
        ''' Get / Set Show event
        ''' </summary>
        Public Property ShowEvent As EnuShowEvent
            Get
                Return _ShowEvent
            End Get
            Set(value As EnuShowEvent)
                _ShowEvent = value
            End Set
        End Property

        ''' <summary>
        ''' Get / Set Background color
        ''' </summary>
        Public Property BackgroundColor As Nullable(Of Color)
            Get
                Return _BackgroundColor
            End Get
            Set(value As Nullable(Of Color))
                _BackgroundColor = value
            End Set
        End Property

        ''' <summary>
        ''' Get / Set Border color
        ''' </summary>
        Public Property BorderColor As Nullable(Of Color)
            Get
                Return _BorderColor
            End Get
            Set(value As Nullable(Of Color))
                _BorderColor = value
            End Set
        End Property

        ''' <summary>
        '''  Get / Set Text color
        '''  </summary>
        Public Property TextColor As Nullable(Of Color)
            Get
                Return _TextColor
            End Get
            Set(value As Nullable(Of Color))
                _TextColor = value
            End Set
        End Property

        ''' <summary>
        ''' Get / Set Cursor affix
        ''' </summary>
        Public Property CursorAttach As Boolean
            Get
                Return _CursorAttach
            End Get
            Set(value As Boolean)
                _CursorAttach = value
            End Set
        End Property

        ''' <summary>
        ''' CSS in tooltip html page
        ''' </summary>
        Public Property Css As String
            Get
                Return _Css
            End Get
            Set(value As String)
                ' Removes every double and single quote, e.g. the value ab"c'd is stored as abcd;
                ' Nothing and empty strings are stored unchanged.
                If Not String.IsNullOrEmpty(value) Then
                    value = value.Replace("""", "").Replace("'", "")
                End If
                _Css = value
            End Set
        End Property

        ''' <summary>
        ''' Convert target
        ''' </summary>
        Private Function ConvertTarget(ByVal target As EnuTarget) As String
            ' Maps each joint to two lowercase words with the side named first, e.g. TopRight
            ' gives "top right" and LeftTop gives "left top"; 0 or any value outside 1 to 12 gives
            ' an empty string.
            Select Case target
                Case EnuTarget.TopLeft
                    Return "top left"
                Case EnuTarget.TopMiddle
                    Return "top center"
                Case EnuTarget.TopRight
                    Return "top right"
                Case EnuTarget.BottomLeft
                    Return "bottom left"
                Case EnuTarget.BottomMiddle
                    Return "bottom center"
                Case EnuTarget.BottomRight
                    Return "bottom right"
                Case EnuTarget.LeftBottom
                    Return "left bottom"
                Case EnuTarget.LeftMiddle
                    Return "left middle"
                Case EnuTarget.LeftTop
                    Return "left top"
                Case EnuTarget.RightBottom
                    Return "right bottom"
                Case EnuTarget.RightMiddle
                    Return "right center"
                Case EnuTarget.RightTop
                    Return "right top"
                Case Else
                    Return String.Empty
            End Select
        End Function

        ''' <summary>
        ''' get tip joint
        ''' </summary>
        Public Function GetTipJoint() As String
            ' Reads the current TipJoint on each call, so the string follows later changes to the
            ' property.
            Return ConvertTarget(Me.TipJoint)
        End Function

        ''' <summary>
        ''' Get target joint
        ''' </summary>
        Public Function GetTargetJoint() As String
            ' Same conversion as GetTipJoint, applied to the anchor point on the target element.
            Return ConvertTarget(Me.TargetJoint)
        End Function

    End Class

End Namespace
