' Maps rows of dbo.vie_JournalsAndSalesNotBilled for LINQ to SQL. Each row has an ID, a type code
' of up to four characters, a date, an optional year and number, an optional unbilled amount, and
' the customer's ID and name. No column is marked as primary key and no change events are raised.
' The DataContext can therefore read these rows but cannot submit updates for them. The setters
' only store a value that differs from the current one.
#Region " Imports "

Imports System.Data.Linq.Mapping

#End Region ' Imports

<Table(Name:="dbo.vie_JournalsAndSalesNotBilled")> _
Partial Public Class vie_JournalsAndSalesNotBilled
    ''' <summary>
    ''' Each field is named in its column's Storage setting, so LINQ to SQL fills the fields
    ''' directly when reading rows and does not go through the setters.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_Type As String

    Private _col_RDate As DateTime

    ''' <summary>
    ''' Nullable fields match columns without NOT NULL. A database NULL arrives as an empty value
    ''' rather than 0.
    ''' </summary>
    Private _col_Year As System.Nullable(Of Integer)

    Private _col_No As System.Nullable(Of Integer)

    Private _col_AmountNotBilled As System.Nullable(Of Decimal)

    Private _col_CustomerID As Integer

    Private _col_Customer As String

    Public Sub New()
    End Sub

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="VarChar(4) NOT NULL", CanBeNull:=False)> _
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Type, value) = False) Then
                Me._col_Type = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As DateTime
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As DateTime)
            If ((Me._col_RDate = value) _
                        = False) Then
                Me._col_RDate = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Year", DbType:="Int")> _
    Public Property col_Year() As System.Nullable(Of Integer)
        Get
            Return Me._col_Year
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal but an empty value and 0 as
            ' different. Replacing 0 with Nothing is therefore stored.
            If (Me._col_Year.Equals(value) = False) Then
                Me._col_Year = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_No", DbType:="Int")> _
    Public Property col_No() As System.Nullable(Of Integer)
        Get
            Return Me._col_No
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_No.Equals(value) = False) Then
                Me._col_No = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Money column is read as Decimal. An empty value means the view returned NULL, which is
    ''' distinct from an amount of 0.
    ''' </summary>
    <Column(Storage:="_col_AmountNotBilled", DbType:="Money")> _
    Public Property col_AmountNotBilled() As System.Nullable(Of Decimal)
        Get
            Return Me._col_AmountNotBilled
        End Get
        Set(ByVal value As System.Nullable(Of Decimal))
            If (Me._col_AmountNotBilled.Equals(value) = False) Then
                Me._col_AmountNotBilled = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) _
                        = False) Then
                Me._col_CustomerID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False declares the column required, but the setter itself accepts Nothing and does
    ''' not check the 30-character length.
    ''' </summary>
    <Column(Storage:="_col_Customer", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

End Class
