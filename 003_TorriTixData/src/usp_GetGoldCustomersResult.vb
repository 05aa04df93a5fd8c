''' <summary>
''' Holds one result row pairing a non-null customer id with a Money turnover mapped to a nullable
''' Decimal, filled by LINQ to SQL through the Storage fields. The setters write only when the value
''' changes, and a missing turnover stays Nothing rather than 0.
''' </summary>
Public Class usp_GetGoldCustomersResult
    Private _col_CustomerID As Integer
    Private _TurnOver As System.Nullable(Of Decimal)

    Public Sub New()
        MyBase.New
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_TurnOver", DbType:="Money")> _
    Public Property TurnOver() As System.Nullable(Of Decimal)
        Get
            Return Me._TurnOver
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._TurnOver.Equals(value) = False) Then
                Me._TurnOver = value
            End If
        End Set
    End Property
End Class
