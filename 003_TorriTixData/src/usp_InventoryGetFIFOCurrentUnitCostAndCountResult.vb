' Holds one result row from the FIFO current unit cost and count procedure, mapped for LINQ to
' SQL: a nullable date, a non-nullable Money cost and a nullable stock quantity. Setters write
' only when the value changes.
Imports System
Imports System.Data.Linq.Mapping

Public Class usp_InventoryGetFIFOCurrentUnitCostAndCountResult
    
    Private _Date As System.Nullable(Of Date)
    
    Private _Cost As Decimal
    
    Private _Stock As System.Nullable(Of Decimal)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Date", Storage:="_Date", DbType:="DateTime")>  _
    Public Property [Date]() As System.Nullable(Of Date)
        Get
            Return Me._Date
        End Get
        Set
            If (Me._Date.Equals(value) = false) Then
                Me._Date = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money NOT NULL maps to Decimal, which defaults to 0 before the row is filled.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Cost", DbType:="Money NOT NULL")>  _
    Public Property Cost() As Decimal
        Get
            Return Me._Cost
        End Get
        Set
            ' Decimal equality ignores scale, so 7.10 over 7.1 is not written.
            If ((Me._Cost = value)  _
                        = false) Then
                Me._Cost = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(38,2) allows two decimal places for the count, and a NULL stock becomes Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Stock", DbType:="Decimal(38,2)")>  _
    Public Property Stock() As System.Nullable(Of Decimal)
        Get
            Return Me._Stock
        End Get
        Set
            If (Me._Stock.Equals(value) = false) Then
                Me._Stock = value
            End If
        End Set
    End Property
End Class
