' Maps rows of the view dbo.vie_SaleItems onto objects through LINQ to SQL. It maps an identity
' integer, an optional code of up to 15 characters, a required name and a required integer flag.
' Setters assign only on change, and no key column is declared.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_SaleItems")> _
Public Class vie_SaleItem

       Private _col_ID As Integer

       Private _col_PriceCode As String

       Private _col_ItemName As String

       ''' <summary>
       ''' Stored as an Integer rather than a Boolean, so callers compare it numerically; the setter
       ''' accepts any integer, not just 0 and 1.
       ''' </summary>
       Private _col_IsInactive As Integer

       Public Sub New()
           MyBase.New()
       End Sub

       ''' <summary>
       ''' IsDbGenerated with AutoSync.Always, so the database supplies this identity value and LINQ
       ''' to SQL reloads it after any write it performs.
       ''' </summary>
       <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)> _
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

       <Column(Storage:="_col_PriceCode", DbType:="NVarChar(15)")> _
       Public Property col_PriceCode() As String
           Get
               Return Me._col_PriceCode
           End Get
           Set(value As String)
               ' Nullable in the column, so a sale item may carry Nothing here, and String.Equals
               ' counts Nothing and an empty string as different.
               If (String.Equals(Me._col_PriceCode, value) = false) Then
                   Me._col_PriceCode = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_ItemName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
       Public Property col_ItemName() As String
           Get
               Return Me._col_ItemName
           End Get
           Set(value As String)
               If (String.Equals(Me._col_ItemName, value) = false) Then
                   Me._col_ItemName = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_IsInactive", DbType:="Int NOT NULL")> _
       Public Property col_IsInactive() As Integer
           Get
               Return Me._col_IsInactive
           End Get
           Set(value As Integer)
               If ((Me._col_IsInactive = value)  _
                           = false) Then
                   Me._col_IsInactive = value
               End If
           End Set
       End Property
End Class
