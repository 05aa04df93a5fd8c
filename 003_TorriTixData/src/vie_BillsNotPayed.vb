' Loads rows of the view dbo.vie_BillsNotPayed into objects through LINQ to SQL, one property per
' column. Three of the columns are nullable in the view and are held as Nullable types; the rest
' are required integers and a required text. Setters store a value only when it differs from the
' current one. Without a primary key column, LINQ to SQL allows only reading these rows.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_BillsNotPayed")> _
Public Class vie_BillsNotPayed

       Private _col_ID As Integer

       Private _col_AccountingDate As System.Nullable(Of Date)

       ''' <summary>
       ''' Year and number may each be empty on a row, so code that combines them must test HasValue
       ''' first, because reading .Value on an empty one throws.
       ''' </summary>
       Private _col_BillYear As System.Nullable(Of Integer)

       Private _col_BillNo As System.Nullable(Of Integer)

       Private _col_CustomerID As Integer

       Private _col_Customer As String

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(value As Integer)
               If ((Me._col_ID = value)  _
                           = false) Then
                   Me._col_ID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
       Public Property col_AccountingDate() As System.Nullable(Of Date)
           Get
               Return Me._col_AccountingDate
           End Get
           Set(value As System.Nullable(Of Date))
               ' Nullable(Of Date).Equals treats two empty dates as equal, so clearing an already
               ' empty date does nothing.
               If (Me._col_AccountingDate.Equals(value) = false) Then
                   Me._col_AccountingDate = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_BillYear", DbType:="Int")> _
       Public Property col_BillYear() As System.Nullable(Of Integer)
           Get
               Return Me._col_BillYear
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_BillYear.Equals(value) = false) Then
                   Me._col_BillYear = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_BillNo", DbType:="Int")> _
       Public Property col_BillNo() As System.Nullable(Of Integer)
           Get
               Return Me._col_BillNo
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_BillNo.Equals(value) = false) Then
                   Me._col_BillNo = value
               End If
           End Set
       End Property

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
       ''' Declared NOT NULL and up to 100 characters, but the setter checks neither Nothing nor
       ''' length.
       ''' </summary>
       <Column(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
       Public Property col_Customer() As String
           Get
               Return Me._col_Customer
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Customer, value) = false) Then
                   Me._col_Customer = value
               End If
           End Set
       End Property
End Class
