' Holds one result row of an inventory procedure that reports stock per day, mapped for LINQ to
' SQL. Each row has a nullable movement date, a non-nullable stock figure and nullable maximum,
' minimum and reorder levels. Setters assign only when the value changes and raise no events.
Imports System
Imports System.Data.Linq.Mapping

Public Class usp_InventoryGetStockLevelsPerDayResult
    
    Private _MoveDate As System.Nullable(Of Date)
    
    Private _Stock As Decimal
    
    Private _MaxLevel As System.Nullable(Of Decimal)
    
    Private _MinLevel As System.Nullable(Of Decimal)
    
    Private _ReorderLevel As System.Nullable(Of Decimal)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' No Name is given, so the column is matched as MoveDate. A NULL date becomes Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MoveDate", DbType:="DateTime")>  _
    Public Property MoveDate() As System.Nullable(Of Date)
        Get
            Return Me._MoveDate
        End Get
        Set
            If (Me._MoveDate.Equals(value) = false) Then
                Me._MoveDate = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Stock is NOT NULL with two decimals, so its range is -99999.99 to 99999.99, and it is 0
    ''' before filling.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Stock", DbType:="Decimal(7,2) NOT NULL")>  _
    Public Property Stock() As Decimal
        Get
            Return Me._Stock
        End Get
        Set
            ' A plain = suffices for the non-nullable Decimal, and equal values of different
            ' scale, such as 1.0 and 1.00, skip the write.
            If ((Me._Stock = value)  _
                        = false) Then
                Me._Stock = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(7,1) keeps one decimal place and six integer digits, so the largest level is
    ''' 999999.9.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MaxLevel", DbType:="Decimal(7,1)")>  _
    Public Property MaxLevel() As System.Nullable(Of Decimal)
        Get
            Return Me._MaxLevel
        End Get
        Set
            If (Me._MaxLevel.Equals(value) = false) Then
                Me._MaxLevel = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MinLevel", DbType:="Decimal(7,1)")>  _
    Public Property MinLevel() As System.Nullable(Of Decimal)
        Get
            Return Me._MinLevel
        End Get
        Set
            ' A missing minimum arrives as Nothing, which stays distinct from a minimum of 0.
            If (Me._MinLevel.Equals(value) = false) Then
                Me._MinLevel = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ReorderLevel", DbType:="Decimal(7,1)")>  _
    Public Property ReorderLevel() As System.Nullable(Of Decimal)
        Get
            Return Me._ReorderLevel
        End Get
        Set
            ' The reorder level follows the same nullable guard, so 0 replacing Nothing is
            ' written.
            If (Me._ReorderLevel.Equals(value) = false) Then
                Me._ReorderLevel = value
            End If
        End Set
    End Property
End Class
