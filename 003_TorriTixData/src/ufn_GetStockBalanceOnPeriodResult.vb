' Holds one result row of a stock-balance-over-a-period query for LINQ to SQL. Each row gives an
' item's opening balance, several movement categories (procurement, movement, losses, sale,
' return, withdrawals, obsolescence) and an ending balance, all as nullable decimals. The class
' has no change notifications. Each setter simply skips the write when the incoming value equals
' the stored one.
Imports System
Imports System.Data.Linq.Mapping

Public Class ufn_GetStockBalanceOnPeriodResult
    
    Private _ItemId As System.Nullable(Of Integer)
    
    Private _Item As String
    
    ''' <summary>
    ''' A NULL from the database arrives as Nothing, which callers must handle separately from 0;
    ''' adding Nothing to a number in Visual Basic yields Nothing.
    ''' </summary>
    Private _OpeningBalance As System.Nullable(Of Decimal)
    
    Private _Procurement As System.Nullable(Of Decimal)
    
    Private _Movement As System.Nullable(Of Decimal)
    
    Private _Losses As System.Nullable(Of Decimal)
    
    Private _Sale As System.Nullable(Of Decimal)
    
    Private _Return As System.Nullable(Of Decimal)
    
    Private _Withdrawals As System.Nullable(Of Decimal)
    
    Private _Obsolescence As System.Nullable(Of Decimal)
    
    Private _EndingBalance As System.Nullable(Of Decimal)
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' With no Name given in the mapping, LINQ to SQL matches the result column by the member name
    ''' ItemId.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_ItemId", DbType:="Int")>  _
    Public Property ItemId() As System.Nullable(Of Integer)
        Get
            Return Me._ItemId
        End Get
        Set
            ' When both values are Nothing, or both hold the same integer, no assignment happens.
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
            ' The shared String.Equals tolerates Nothing, so an item without a name raises no
            ' exception here.
            If (String.Equals(Me._Item, value) = false) Then
                Me._Item = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The columns in this class are all Decimal(7,2), so each value lies between -99999.99 and
    ''' 99999.99.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_OpeningBalance", DbType:="Decimal(7,2)")>  _
    Public Property OpeningBalance() As System.Nullable(Of Decimal)
        Get
            Return Me._OpeningBalance
        End Get
        Set
            If (Me._OpeningBalance.Equals(value) = false) Then
                Me._OpeningBalance = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Procurement", DbType:="Decimal(7,2)")>  _
    Public Property Procurement() As System.Nullable(Of Decimal)
        Get
            Return Me._Procurement
        End Get
        Set
            ' Setting 10.5 when 10.50 is stored is treated as equal and leaves the field as it
            ' was.
            If (Me._Procurement.Equals(value) = false) Then
                Me._Procurement = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Movement", DbType:="Decimal(7,2)")>  _
    Public Property Movement() As System.Nullable(Of Decimal)
        Get
            Return Me._Movement
        End Get
        Set
            If (Me._Movement.Equals(value) = false) Then
                Me._Movement = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Losses", DbType:="Decimal(7,2)")>  _
    Public Property Losses() As System.Nullable(Of Decimal)
        Get
            Return Me._Losses
        End Get
        Set
            If (Me._Losses.Equals(value) = false) Then
                Me._Losses = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Sale", DbType:="Decimal(7,2)")>  _
    Public Property Sale() As System.Nullable(Of Decimal)
        Get
            Return Me._Sale
        End Get
        Set
            If (Me._Sale.Equals(value) = false) Then
                Me._Sale = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets let the Visual Basic keyword Return serve as a property name. Because the
    ''' attribute sets no Name, the result column is still matched as "Return".
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Return", DbType:="Decimal(7,2)")>  _
    Public Property [Return]() As System.Nullable(Of Decimal)
        Get
            Return Me._Return
        End Get
        Set
            ' The same guard as the other columns: an empty value replacing an empty value is
            ' skipped, while 0 replacing Nothing is written.
            If (Me._Return.Equals(value) = false) Then
                Me._Return = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Withdrawals", DbType:="Decimal(7,2)")>  _
    Public Property Withdrawals() As System.Nullable(Of Decimal)
        Get
            Return Me._Withdrawals
        End Get
        Set
            If (Me._Withdrawals.Equals(value) = false) Then
                Me._Withdrawals = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Obsolescence", DbType:="Decimal(7,2)")>  _
    Public Property Obsolescence() As System.Nullable(Of Decimal)
        Get
            Return Me._Obsolescence
        End Get
        Set
            ' Nothing and 0 are distinct here, so a row reporting no obsolescence as NULL still
            ' differs from one reporting zero.
            If (Me._Obsolescence.Equals(value) = false) Then
                Me._Obsolescence = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_EndingBalance", DbType:="Decimal(7,2)")>  _
    Public Property EndingBalance() As System.Nullable(Of Decimal)
        Get
            Return Me._EndingBalance
        End Get
        Set
            ' This is the last column mapped for the row, and it follows the same guarded-write
            ' pattern as the rest.
            If (Me._EndingBalance.Equals(value) = false) Then
                Me._EndingBalance = value
            End If
        End Set
    End Property
End Class
