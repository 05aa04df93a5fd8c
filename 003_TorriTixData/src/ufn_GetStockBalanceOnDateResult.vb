' Holds one result row of a stock-balance-on-date query for LINQ to SQL, with the item id, item
' name, total quantity and total cost. Each column is nullable, and the setters only write when
' the value differs, raising no events.
Imports System
Imports System.Data.Linq.Mapping

Public Class ufn_GetStockBalanceOnDateResult
    
    Private _ItemId As System.Nullable(Of Integer)
    
    Private _Item As String
    
    ''' <summary>
    ''' Decimal(7,2) allows five integer digits and two decimals, so the largest value the column
    ''' can hold is 99999.99.
    ''' </summary>
    Private _ItemTotalQuantity As System.Nullable(Of Decimal)
    
    Private _ItemTotalCost As System.Nullable(Of Decimal)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemId", DbType:="Int")>  _
    Public Property ItemId() As System.Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set
            ' Nullable Equals compares by value, so Nothing against Nothing, or 5 against 5, skips
            ' the write.
            If (Me._ItemId.Equals(value) = false) Then
                Me._ItemId = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Item", DbType:="NVarChar(250)")>  _
    Public Property Item() As String
        Get
            Return Me._Item
        End Get
        Set
            ' String.Equals here is ordinal and case-sensitive, so "Box" replacing "box" is
            ' stored.
            If (String.Equals(Me._Item, value) = false) Then
                Me._Item = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTotalQuantity", DbType:="Decimal(7,2)")>  _
    Public Property ItemTotalQuantity() As System.Nullable(Of Decimal)
        Get
            Return Me._ItemTotalQuantity
        End Get
        Set
            ' Decimal equality ignores scale, so setting 2.00 over an existing 2.0 is treated as
            ' no change and the earlier scale is kept.
            If (Me._ItemTotalQuantity.Equals(value) = false) Then
                Me._ItemTotalQuantity = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemTotalCost", DbType:="Decimal(7,2)")>  _
    Public Property ItemTotalCost() As System.Nullable(Of Decimal)
        Get
            Return Me._ItemTotalCost
        End Get
        Set
            If (Me._ItemTotalCost.Equals(value) = false) Then
                Me._ItemTotalCost = value
            End If
        End Set
    End Property
End Class
