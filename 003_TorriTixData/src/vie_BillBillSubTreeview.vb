' Maps rows of the view dbo.vie_BillBillSubTreeview onto objects for LINQ to SQL queries, with
' three required integer keys, an optional text, and two optional values held as nullable types.
' Each property's Storage argument names the field that the framework fills directly on load.
' Setters skip equal values and notify nobody. No column is flagged as a primary key, so the rows
' cannot be written back through LINQ to SQL.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_BillBillSubTreeview")> _
Public Class vie_BillBillSubTreeview

       ''' <summary>
       ''' This field keeps a my_ prefix instead of col_, and the Storage argument must name it
       ''' exactly, or LINQ to SQL cannot bind the column.
       ''' </summary>
       Private _my_BillColID As Integer

       Private _col_CustomerID As Integer

       Private _col_BillID As Integer

       Private _col_Text As String

       Private _col_CollectionTypeEnumID As System.Nullable(Of Integer)

       Private _col_AccountingDate As System.Nullable(Of Date)

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_my_BillColID", DbType:="Int NOT NULL")> _
       Public Property my_BillColID() As Integer
           Get
               Return Me._my_BillColID
           End Get
           Set(value As Integer)
               If ((Me._my_BillColID = value)  _
                           = false) Then
                   Me._my_BillColID = value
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

       <Column(Storage:="_col_BillID", DbType:="Int NOT NULL")> _
       Public Property col_BillID() As Integer
           Get
               Return Me._col_BillID
           End Get
           Set(value As Integer)
               If ((Me._col_BillID = value)  _
                           = false) Then
                   Me._col_BillID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Text", DbType:="NVarChar(250)")> _
       Public Property col_Text() As String
           Get
               Return Me._col_Text
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Text, value) = false) Then
                   Me._col_Text = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_CollectionTypeEnumID", DbType:="Int")> _
       Public Property col_CollectionTypeEnumID() As System.Nullable(Of Integer)
           Get
               Return Me._col_CollectionTypeEnumID
           End Get
           Set(value As System.Nullable(Of Integer))
               ' Nullable(Of Integer).Equals treats two empty values as equal, and an empty value
               ' as different from 0, so replacing Nothing with 0 is stored.
               If (Me._col_CollectionTypeEnumID.Equals(value) = false) Then
                   Me._col_CollectionTypeEnumID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_AccountingDate", DbType:="DateTime")> _
       Public Property col_AccountingDate() As System.Nullable(Of Date)
           Get
               Return Me._col_AccountingDate
           End Get
           Set(value As System.Nullable(Of Date))
               ' DateTime equality compares ticks only, so a new value that differs just in its
               ' Kind counts as equal and is not stored.
               If (Me._col_AccountingDate.Equals(value) = false) Then
                   Me._col_AccountingDate = value
               End If
           End Set
       End Property
End Class
