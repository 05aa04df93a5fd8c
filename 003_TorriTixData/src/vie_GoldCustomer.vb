' Maps rows of the view dbo.vie_GoldCustomer onto objects for LINQ to SQL queries. Each row
' carries a required customer integer and account text, and three nullable values: a date, a Money
' amount held as Decimal and a BigInt count held as Long. Setters store only differing values. No
' key column is declared, so LINQ to SQL reads these rows but cannot write them.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_GoldCustomer")> _
Public Class vie_GoldCustomer

       Private _col_CustomerID As Integer

       Private _AccountNo As String

       Private _col_AccountingDate As System.Nullable(Of Date)

       Private _TurnOver As System.Nullable(Of Decimal)

       Private _count As System.Nullable(Of Long)

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
       Public Property col_CustomerID() As Integer
           Get
               Return Me._col_CustomerID
           End Get
           Set(value As Integer)
               If ((Me._col_CustomerID = value)  _
                           = false) Then
                   Me._col_CustomerID = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' Unlike the col_ properties, this name has no prefix, and because the attribute sets no
       ''' Name, the property name itself must match the view's column.
       ''' </summary>
       <Column(Storage:="_AccountNo", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)> _
       Public Property AccountNo() As String
           Get
               Return Me._AccountNo
           End Get
           Set(value As String)
               If (String.Equals(Me._AccountNo, value) = false) Then
                   Me._AccountNo = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
       Public Property col_AccountingDate() As System.Nullable(Of Date)
           Get
               Return Me._col_AccountingDate
           End Get
           Set(value As System.Nullable(Of Date))
               If (Me._col_AccountingDate.Equals(value) = false) Then
                   Me._col_AccountingDate = value
               End If
           End Set
       End Property

       <Column(Storage:="_TurnOver", DbType:="Money")> _
       Public Property TurnOver() As System.Nullable(Of Decimal)
           Get
               Return Me._TurnOver
           End Get
           Set(value As System.Nullable(Of Decimal))
               ' Decimal equality ignores scale, so 1.0 replacing 1.00 counts as equal and the
               ' stored scale stays as it was.
               If (Me._TurnOver.Equals(value) = false) Then
                   Me._TurnOver = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' BigInt maps to Long; an empty value arrives as Nothing rather than 0.
       ''' </summary>
       <Column(Storage:="_count", DbType:="BigInt")> _
       Public Property count() As System.Nullable(Of Long)
           Get
               Return Me._count
           End Get
           Set(value As System.Nullable(Of Long))
               If (Me._count.Equals(value) = false) Then
                   Me._count = value
               End If
           End Set
       End Property
End Class
