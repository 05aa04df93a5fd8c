Namespace Torritix.Controls

    ''' <summary>The drop-down view of a SearchableGridLookUpEdit.</summary>
    Public Class SearchableGridView
        Inherits DevExpress.XtraGrid.Views.Grid.GridView

        ''' <summary>The handle of the focused row; setting it focuses that row when the view has it.</summary>
        <System.ComponentModel.DefaultValue(0)>
        Public Property DataSourceRowHandle As Integer
            Get
                Return Math.Max(FocusedRowHandle, 0)
            End Get
            Set(value As Integer)
                If value >= 0 AndAlso value < RowCount Then FocusedRowHandle = value
            End Set
        End Property

        ''' <summary>How many rows pass the search filter (set by the designer to 0; the count follows the rows).</summary>
        <System.ComponentModel.DefaultValue(0)>
        Public Property FilteredRowsCount As Integer
            Get
                Return RowCount
            End Get
            Set(value As Integer)
            End Set
        End Property

    End Class

End Namespace
