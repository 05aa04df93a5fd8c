' Reads rows of the view dbo.vie_LastSales into objects through LINQ to SQL. It maps a required
' integer, a required date and a required customer text, each into the field named by its Column
' attribute. Setters assign only on change, and without a key column the objects are query-only.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


''' <summary>
''' The class name is singular and the view name plural; only the Table attribute's Name decides
''' which view is read.
''' </summary>
<Table(Name:="dbo.vie_LastSales")> _
Public Class vie_LastSale

       Private _col_ID As Integer

       Private _col_RDate As Date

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

       <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
       Public Property col_RDate() As Date
           Get
               Return Me._col_RDate
           End Get
           Set(value As Date)
               If ((Me._col_RDate = value)  _
                           = false) Then
                   Me._col_RDate = value
               End If
           End Set
       End Property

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
