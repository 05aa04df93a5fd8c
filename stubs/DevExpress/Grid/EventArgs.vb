' Stands in for the DevExpress.XtraGrid event argument types and grid enums.
Imports DevExpress.Utils
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraGrid

    Public Class ViewFocusEventArgs
        Inherits EventArgs

        Public Sub New(previousView As DevExpress.XtraGrid.Views.Base.BaseView, view As DevExpress.XtraGrid.Views.Base.BaseView)
            Me.PreviousView = previousView
            Me.View = view
        End Sub

        Public ReadOnly Property PreviousView As DevExpress.XtraGrid.Views.Base.BaseView
        Public ReadOnly Property View As DevExpress.XtraGrid.Views.Base.BaseView
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Base

    ''' <summary>
    ''' Only two members are declared; the DevExpress ShowButtonModeEnum also has ShowAlways,
    ''' ShowForFocusedCell and ShowForFocusedRow.
    ''' </summary>
    Public Enum ShowButtonModeEnum
        [Default] = 0
        ShowOnlyInEditor = 4
    End Enum

    Public Class RowObjectEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, row As Object)
            Me.RowHandle = rowHandle
            Me.Row = row
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Row As Object
    End Class

    Public Class FocusedRowChangedEventArgs
        Inherits EventArgs

        Public Sub New(focusedRowHandle As Integer)
            Me.FocusedRowHandle = focusedRowHandle
        End Sub

        Public ReadOnly Property FocusedRowHandle As Integer
    End Class

    Public Class FocusedRowObjectChangedEventArgs
        Inherits EventArgs

        Public Sub New(focusedRowHandle As Integer, row As Object)
            Me.FocusedRowHandle = focusedRowHandle
            Me.Row = row
        End Sub

        Public ReadOnly Property FocusedRowHandle As Integer
        Public ReadOnly Property Row As Object
    End Class

    Public Class FocusedColumnChangedEventArgs
        Inherits EventArgs

        Public Sub New(focusedColumn As GridColumn)
            Me.FocusedColumn = focusedColumn
        End Sub

        Public ReadOnly Property FocusedColumn As GridColumn
    End Class

    Public Class ValidateRowEventArgs
        Inherits RowObjectEventArgs

        Public Sub New(rowHandle As Integer, row As Object)
            MyBase.New(rowHandle, row)
        End Sub

        Public Property Valid As Boolean = True
        Public Property ErrorText As String = ""
    End Class

    Public Class InvalidRowExceptionEventArgs
        Inherits RowObjectEventArgs

        Public Sub New(rowHandle As Integer, row As Object, errorText As String)
            MyBase.New(rowHandle, row)
            Me.ErrorText = errorText
        End Sub

        Public Property ErrorText As String
        Public Property ExceptionMode As ExceptionMode = ExceptionMode.DisplayError
    End Class

    Public Class CustomColumnSortEventArgs
        Inherits EventArgs

        Public Sub New(column As GridColumn, index1 As Integer, index2 As Integer, sortOrder As DevExpress.Data.ColumnSortOrder)
            Me.Column = column
            Me.ListSourceRowIndex1 = index1
            Me.ListSourceRowIndex2 = index2
            Me.SortOrder = sortOrder
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex1 As Integer
        Public ReadOnly Property ListSourceRowIndex2 As Integer
        Public ReadOnly Property SortOrder As DevExpress.Data.ColumnSortOrder
        Public Property Result As Integer
        Public Property Handled As Boolean
    End Class

    Public Class CustomColumnDisplayTextEventArgs
        Inherits EventArgs

        Public Sub New(column As GridColumn, listSourceRowIndex As Integer, value As Object, displayText As String)
            Me.Column = column
            Me.ListSourceRowIndex = listSourceRowIndex
            Me.Value = value
            Me.DisplayText = displayText
        End Sub

        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property ListSourceRowIndex As Integer
        Public ReadOnly Property Value As Object
        Public Property DisplayText As String
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid

    Public Enum DrawFocusRectStyle
        None = 0
        CellFocus = 1
        RowFocus = 2
    End Enum

    ''' <summary>
    ''' Top is not declared here, though DevExpress can place the new item row at the top as well as
    ''' at the bottom.
    ''' </summary>
    Public Enum NewItemRowPosition
        None = 0
        Bottom = 2
    End Enum

    ''' <summary>
    ''' CellSelect is not declared here, though DevExpress offers it beside row and check-box row
    ''' selection.
    ''' </summary>
    Public Enum GridMultiSelectMode
        RowSelect = 0
        CheckBoxRowSelect = 2
    End Enum

    Public Enum GridEditingMode
        [Default] = 0
        Inplace = 1
    End Enum

    Public Class RowClickEventArgs
        Inherits MouseEventArgs

        Public Sub New(e As MouseEventArgs, rowHandle As Integer)
            MyBase.New(e.Button, e.Clicks, e.X, e.Y, e.Delta)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
    End Class

    Public Class InitNewRowEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
    End Class

    Public Class RowCellStyleEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer, column As GridColumn, appearance As AppearanceObject)
            Me.RowHandle = rowHandle
            Me.Column = column
            Me.Appearance = appearance
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public ReadOnly Property Column As GridColumn
        Public ReadOnly Property Appearance As AppearanceObject
    End Class

    ''' <summary>
    ''' The master-row event args here carry only the row handle, without the RelationIndex the
    ''' DevExpress ones hold, so a handler cannot tell which relation is being asked about.
    ''' </summary>
    Public Class MasterRowEmptyEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property IsEmpty As Boolean
    End Class

    Public Class MasterRowGetChildListEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property ChildList As IList
    End Class

    Public Class MasterRowGetRelationNameEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property RelationName As String = ""
    End Class

    Public Class MasterRowGetRelationCountEventArgs
        Inherits EventArgs

        Public Sub New(rowHandle As Integer)
            Me.RowHandle = rowHandle
        End Sub

        Public ReadOnly Property RowHandle As Integer
        Public Property RelationCount As Integer
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Views.Grid.ViewInfo

    Public Class GridHitInfo
        Friend Sub New(column As GridColumn)
            Me.Column = column
        End Sub

        Public ReadOnly Property Column As GridColumn
    End Class

End Namespace

Namespace DevExpress.XtraGrid.Localization

    Public Class GridLocalizer
        Private Shared _active As GridLocalizer

        Public Shared Property Active As GridLocalizer
            Get
                If _active Is Nothing Then _active = New GridLocalizer()
                Return _active
            End Get
            Set(value As GridLocalizer)
                _active = value
            End Set
        End Property
    End Class

End Namespace
