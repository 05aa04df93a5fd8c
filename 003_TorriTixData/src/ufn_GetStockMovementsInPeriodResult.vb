' Holds one result row of a stock-movements-in-period query for LINQ to SQL: item id and name, a
' movement quantity and cost, and an integer movement type. Each column is nullable. The setters
' write only on a change of value and raise no events.
Imports System
Imports System.Data.Linq.Mapping

Public Class ufn_GetStockMovementsInPeriodResult
    
    Private _ItemId As System.Nullable(Of Integer)
    
    Private _Item As String
    
    ''' <summary>
    ''' Decimal(7,2) limits the quantity to five integer digits and two decimals, for example
    ''' 12345.67.
    ''' </summary>
    Private _ItemMovementQuantity As System.Nullable(Of Decimal)
    
    Private _ItemMovementCost As System.Nullable(Of Decimal)
    
    Private _MovementType As System.Nullable(Of Integer)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemId", DbType:="Int")>  _
    Public Property ItemId() As System.Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set
            ' Nullable Equals compares the presence of a value first and then the value, so
            ' Nothing replacing 3 is written.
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
            ' Comparison is ordinal, so a change only in letter case still counts as a change.
            If (String.Equals(Me._Item, value) = false) Then
                Me._Item = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemMovementQuantity", DbType:="Decimal(7,2)")>  _
    Public Property ItemMovementQuantity() As System.Nullable(Of Decimal)
        Get
            Return Me._ItemMovementQuantity
        End Get
        Set
            If (Me._ItemMovementQuantity.Equals(value) = false) Then
                Me._ItemMovementQuantity = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemMovementCost", DbType:="Decimal(7,2)")>  _
    Public Property ItemMovementCost() As System.Nullable(Of Decimal)
        Get
            Return Me._ItemMovementCost
        End Get
        Set
            ' Decimal equality ignores trailing zeros, so 4.5 replacing 4.50 is skipped.
            If (Me._ItemMovementCost.Equals(value) = false) Then
                Me._ItemMovementCost = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The movement type arrives as a plain nullable integer code with no mapping to named values
    ''' in this class.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_MovementType", DbType:="Int")>  _
    Public Property MovementType() As System.Nullable(Of Integer)
        Get
            Return Me._MovementType
        End Get
        Set
            ' Nothing stays distinct from any code, including 0.
            If (Me._MovementType.Equals(value) = false) Then
                Me._MovementType = value
            End If
        End Set
    End Property
End Class
