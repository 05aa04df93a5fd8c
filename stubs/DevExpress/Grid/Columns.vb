' Stands in for DevExpress.XtraGrid.Columns: grid columns, their options and sort settings.
Imports DevExpress.Data
Imports DevExpress.Utils
Imports DevExpress.XtraEditors.Repository

Namespace DevExpress.XtraGrid

    ''' <summary>
    ''' This stub's enum has no member for value 1, whereas DevExpress's ColumnSortMode defines
    ''' Value = 1 (sort by the cell values) between Default and DisplayText. Code that names that
    ''' member will not compile against this stub.
    ''' </summary>
    Public Enum ColumnSortMode
        [Default] = 0
        DisplayText = 2
        Custom = 3
    End Enum

End Namespace

Namespace DevExpress.XtraGrid.Columns

    Public Class OptionsColumn
        Friend Owner As GridColumn
        Private _readOnly As Boolean
        Private _allowEdit As Boolean = True

        Public Property AllowFocus As Boolean = True
        Public Property AllowShowHide As Boolean = True
        Public Property ShowInCustomizationForm As Boolean = True

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
            End Set
        End Property

        Public Property AllowEdit As Boolean
            Get
                Return _allowEdit
            End Get
            Set(value As Boolean)
                _allowEdit = value
            End Set
        End Property
    End Class

    Public Class GridColumn
        Inherits Component

        Private _fieldName As String = ""
        Private _caption As String
        Private _visibleIndex As Integer = -1
        Private _width As Integer = 75
        Private _sortOrder As ColumnSortOrder = ColumnSortOrder.None
        Private _columnEdit As RepositoryItem

        Public Sub New()
            OptionsColumn.Owner = Me
        End Sub

        Friend Property View As DevExpress.XtraGrid.Views.Base.ColumnView

        Public Property Name As String = ""
        Public Property SortMode As ColumnSortMode
        Public ReadOnly Property OptionsColumn As New OptionsColumn()
        Public ReadOnly Property DisplayFormat As New FormatInfo()
        Public ReadOnly Property AppearanceCell As New AppearanceObject()
        Public ReadOnly Property AppearanceHeader As New AppearanceObject()

        Public Property FieldName As String
            Get
                Return _fieldName
            End Get
            Set(value As String)
                _fieldName = If(value, "")
                Changed()
            End Set
        End Property

        Public Property Caption As String
            Get
                If String.IsNullOrEmpty(_caption) Then Return _fieldName
                Return _caption
            End Get
            Set(value As String)
                _caption = value
                Changed()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return _visibleIndex
            End Get
            Set(value As Integer)
                _visibleIndex = Math.Max(-1, value)
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visibleIndex >= 0
            End Get
            Set(value As Boolean)
                If value = Visible Then Return
                If value Then
                    Dim last = -1
                    If View IsNot Nothing Then
                        For Each c In View.Columns
                            last = Math.Max(last, c.VisibleIndex)
                        Next
                    End If
                    VisibleIndex = last + 1
                Else
                    VisibleIndex = -1
                End If
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = value
                Changed()
            End Set
        End Property

        Public Property SortOrder As ColumnSortOrder
            Get
                Return _sortOrder
            End Get
            Set(value As ColumnSortOrder)
                _sortOrder = value
                If View IsNot Nothing Then View.RefreshData()
            End Set
        End Property

        ' The width the user dragged the column to (the grid is not rebuilt for it).
        Friend WriteOnly Property WidthSilent As Integer
            Set(value As Integer)
                _width = value
            End Set
        End Property

        Friend WriteOnly Property SortOrderSilent As ColumnSortOrder
            Set(value As ColumnSortOrder)
                _sortOrder = value
            End Set
        End Property

        Public Property ColumnEdit As RepositoryItem
            Get
                Return _columnEdit
            End Get
            Set(value As RepositoryItem)
                _columnEdit = value
                Changed()
            End Set
        End Property

        ''' <summary>True when the cells of this column cannot be edited.</summary>
        Public ReadOnly Property [ReadOnly] As Boolean
            Get
                Return OptionsColumn.ReadOnly OrElse Not OptionsColumn.AllowEdit
            End Get
        End Property

        Private Sub Changed()
            If View IsNot Nothing Then View.OnColumnsChanged()
        End Sub

        Public Overrides Function ToString() As String
            Return Caption
        End Function
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Private ReadOnly _view As DevExpress.XtraGrid.Views.Base.ColumnView

        Friend Sub New(view As DevExpress.XtraGrid.Views.Base.ColumnView)
            _view = view
        End Sub

        Default Public Overloads ReadOnly Property Item(fieldName As String) As GridColumn
            Get
                Return Me.FirstOrDefault(Function(c) String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase))
            End Get
        End Property

        Public Sub AddRange(columns As GridColumn())
            For Each c In columns
                MyBase.InsertItem(Count, c)
                c.View = _view
            Next
            _view.OnColumnsChanged()
        End Sub

        Public Function AddField(fieldName As String) As GridColumn
            Dim c As New GridColumn() With {.FieldName = fieldName}
            Add(c)
            Return c
        End Function

        Protected Overrides Sub InsertItem(index As Integer, item As GridColumn)
            MyBase.InsertItem(index, item)
            item.View = _view
            _view.OnColumnsChanged()
        End Sub

        Protected Overrides Sub RemoveItem(index As Integer)
            Me(index).View = Nothing
            MyBase.RemoveItem(index)
            _view.OnColumnsChanged()
        End Sub

        Protected Overrides Sub ClearItems()
            For Each c In Me
                c.View = Nothing
            Next
            MyBase.ClearItems()
            _view.OnColumnsChanged()
        End Sub
    End Class

    Public Class GridColumnSortInfo
        Public Sub New(column As GridColumn, sortOrder As ColumnSortOrder)
            Me.Column = column
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property SortOrder As ColumnSortOrder
    End Class

    Public Class GridColumnSortInfoCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumnSortInfo)

        Public Sub AddRange(infos As GridColumnSortInfo())
            For Each i In infos
                Add(i)
                i.Column.SortOrder = i.SortOrder
            Next
        End Sub
    End Class

End Namespace
