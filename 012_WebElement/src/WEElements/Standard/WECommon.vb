' Stores a table's content as a grid of localizable HTML cells. WETableData keeps a list of
' WETableColumn objects, each holding the cells of one row, and each WETableCell owns one
' LocalizableHtml. Table-level operations forward by index to the rows, and column operations loop
' over every row so each row changes at the same position. Lists and cell values are created
' lazily by their getters, so a new or disposed object reads as empty rather than Nothing. Nothing
' keeps rows the same length; AddRow and InsertRow trust the caller's column count.
Imports zenleTro.WebElement.Common
Imports zenleTro.WebElement.Common.Attributes
Imports zenleTro.WebElement.DataType
Imports zenleTro.WebElement

Namespace WEElements.Standard
    <Serializable()>
    Public Class WETableData

        <ContainsLinks()> _
Private _Rows As List(Of WETableColumn)
        Public Property Rows As List(Of WETableColumn)
            Get
                If _Rows Is Nothing Then
                    _Rows = New List(Of WETableColumn)
                End If
                Return _Rows
            End Get
            Set(value As List(Of WETableColumn))
                _Rows = value
            End Set
        End Property

        ''' <summary>
        ''' Builds NbRow rows of NbCol empty cells. Zero or negative counts leave the table empty
        ''' because the loop never runs.
        ''' </summary>
        Public Sub New(NbRow As Integer, NbCol As Integer)
            For i As Integer = 0 To NbRow - 1
                Rows.Add(New WETableColumn(NbCol))
            Next

        End Sub

        Public Sub AddRow(NbCol As Integer)
            Rows.Add(New WETableColumn(NbCol))
        End Sub

        Public Sub AddColumn()
            For i As Integer = 0 To Rows.Count - 1
                Rows(i).AddColumn()
            Next
        End Sub

        ''' <summary>
        ''' Cells are disposed before the row leaves the list, so their LocalizableHtml values are
        ''' released. An index outside 0 to Rows.Count - 1 throws from List.
        ''' </summary>
        Public Sub DeleteRow(row As Integer)
            Rows(row).DisposeColumn()
            Rows.RemoveAt(row)
        End Sub

        Public Sub DeleteColumn(col As Integer)
            For i As Integer = 0 To Rows.Count - 1
                Rows(i).DisposeColumn(col)
            Next
        End Sub

        ''' <summary>
        ''' Inserts after IndexRow, not at it. With three rows, InsertRow(1, 4) places a four-cell
        ''' row at index 2, and IndexRow = -1 puts it first.
        ''' </summary>
        Public Sub InsertRow(IndexRow As Integer, NbCol As Integer)
            Rows.Insert(IndexRow + 1, New WETableColumn(NbCol))
        End Sub

        ''' <summary>
        ''' Follows the same after-the-index rule as InsertRow, applied to every row.
        ''' InsertColumn(0) adds an empty cell at position 1 of each row.
        ''' </summary>
        Public Sub InsertColumn(IndexCol As Integer)
            For i As Integer = 0 To Rows.Count - 1
                Rows(i).InsertColumn(IndexCol + 1)
            Next
        End Sub

        Public Function GetLocalizableHtml(Row As Integer, Col As Integer) As LocalizableHtml
            Return Rows(Row).GetLocalizableHtml(Col)
        End Function

        Public Sub SetValue(Row As Integer, Col As Integer, Value As LocalizableHtml)
            Rows(Row).SetValue(Col, Value)
        End Sub

    End Class

    <Serializable()>
    Public Class WETableColumn

        <ContainsLinks()> _
Private _Columns As List(Of WETableCell)
        Public Property Columns As List(Of WETableCell)
            Get
                If _Columns Is Nothing Then
                    _Columns = New List(Of WETableCell)
                End If
                Return _Columns
            End Get
            Set(ByVal value As List(Of WETableCell))
                _Columns = value
            End Set
        End Property

        Public Sub New(NbCol As Integer)
            For i As Integer = 0 To NbCol - 1
                AddColumn()
            Next
        End Sub

        Public Sub AddColumn()
            Columns.Add(New WETableCell)
        End Sub

        Public Sub DisposeColumn(col As Integer)
            Columns(col).Dispose()
            Columns.RemoveAt(col)
        End Sub

        ''' <summary>
        ''' Disposes every cell and drops the list. A later read of Columns builds a new empty list
        ''' through the lazy getter.
        ''' </summary>
        Public Sub DisposeColumn()
            For i As Integer = 0 To Columns.Count - 1
                Columns(i).Dispose()
            Next
            Columns.Clear()
            Columns = Nothing
        End Sub

        Public Sub InsertColumn(IndexCol As Integer)
            Columns.Insert(IndexCol, New WETableCell)
        End Sub

        Public Function GetLocalizableHtml(Col As Integer) As LocalizableHtml
            Return Columns(Col).LocalHTML
        End Function

        Public Sub SetValue(Col As Integer, Value As LocalizableHtml)
            Columns(Col).LocalHTML = Value
        End Sub

    End Class

    <Serializable()>
    Public Class WETableCell
        Implements System.IDisposable

        Private _LocalHTML As LocalizableHtml
        Public Property LocalHTML As LocalizableHtml
            Get
                If _LocalHTML Is Nothing Then
                    _LocalHTML = New LocalizableHtml
                End If
                Return _LocalHTML
            End Get
            Set(value As LocalizableHtml)
                _LocalHTML = value
            End Set
        End Property

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Reading LocalHTML here creates a value if none exists, so Dispose always has an object
        ''' to dispose. After it, the next read yields a fresh empty LocalizableHtml.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            LocalHTML.Dispose()
            LocalHTML = Nothing
        End Sub

    End Class
End Namespace
