' Maps rows of the view dbo.vie_LastCustomerSale to objects through LINQ to SQL, with a required
' date, an optional text, a required customer integer and an optional animal integer. Each
' property's Storage argument names the field that is filled directly on load. Setters store only
' changed values. Because no primary key is declared, the objects cannot be written back.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_LastCustomerSale")> _
Public Class vie_LastCustomerSale

       Private _col_RDate As Date

       Private _col_Text As String

       Private _col_CustomerID As Integer

       ''' <summary>
       ''' Nullable, so a row may carry a customer without an animal; reading .Value while HasValue
       ''' is false throws.
       ''' </summary>
       Private _col_AnimalID As System.Nullable(Of Integer)

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
       Public Property col_RDate() As Date
           Get
               Return Me._col_RDate
           End Get
           Set(value As Date)
               ' Date equality ignores Kind and compares ticks, so an equal moment is not stored
               ' again.
               If ((Me._col_RDate = value)  _
                           = false) Then
                   Me._col_RDate = value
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

       <Column(Storage:="_col_AnimalID", DbType:="Int")> _
       Public Property col_AnimalID() As System.Nullable(Of Integer)
           Get
               Return Me._col_AnimalID
           End Get
           Set(value As System.Nullable(Of Integer))
               If (Me._col_AnimalID.Equals(value) = false) Then
                   Me._col_AnimalID = value
               End If
           End Set
       End Property
End Class
