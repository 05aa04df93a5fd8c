Imports System.Data.Linq

''' <summary>
''' One sales line from the sales analytics procedure. BillID and Account are the only NOT NULL
''' columns, and every other value may be Nothing.
''' </summary>
Public Class usp_BusinessAnalytics_SalesResult
    ''' <summary>
    ''' Each private field is the Storage target named in its property's Column attribute, so LINQ
    ''' to SQL fills these fields directly when it reads a result row rather than going through the
    ''' setters. Integer cannot hold Nothing, so BillID is 0 on a freshly constructed instance.
    ''' </summary>
    Private _BillID As Integer
    
    Private _BillNo As String
    
    Private _Amount As System.Nullable(Of Decimal)
    
    Private _Quantity As System.Nullable(Of Decimal)
    
    Private _Account As String
    
    Private _Item As String
    
    Private _Department As String
    
    Private _AccountingEntity As String
    
    Private _Customer As String
    
    Private _Town As String
    
    Private _PostalCode As String
    
    Private _Date As System.Nullable(Of Date)
    
    Private _Responsible As String
    
    Private _PriceGroup As String
    
    Private _PriceGroupType As String
    
    Private _AccountKey As String
    
    ''' <summary>
    ''' LINQ to SQL needs a public parameterless constructor to create one instance per returned row
    ''' before assigning its columns. It sets no values, so every field starts at its type default.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' With no Name argument the column name is taken from the property name. Renaming BillID, or
    ''' any property below other than Date, breaks its match with the procedure's result column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillID", DbType:="Int NOT NULL")>  _
    Public Property BillID() As Integer
        Get
            Return Me._BillID
        End Get
        Set
            ' Comparing and then testing against false is the same as a <> test. The guard only
            ' skips an assignment that would store the same number, and no change event is raised
            ' either way.
            If ((Me._BillID = value)  _
                        = false) Then
                Me._BillID = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The 36 in NVarChar(36) is column metadata only, and the setter stores a longer string
    ''' unchanged.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_BillNo", DbType:="NVarChar(36)")>  _
    Public Property BillNo() As String
        Get
            Return Me._BillNo
        End Get
        Set
            ' The shared String.Equals treats two Nothing values as equal and compares ordinally.
            ' So "A1" replacing "a1" is stored, and an empty string replacing Nothing is stored
            ' too, because the two are not equal.
            If (String.Equals(Me._BillNo, value) = false) Then
                Me._BillNo = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Money keeps four decimal places. Adding two Amount values with + yields Nothing if either is
    ''' Nothing, while Enumerable.Sum skips Nothing values.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Amount", DbType:="Money")>  _
    Public Property Amount() As System.Nullable(Of Decimal)
        Get
            Return Me._Amount
        End Get
        Set
            ' Nullable.Equals returns True when both are Nothing and otherwise compares Decimal
            ' values, which ignore scale. With 1.50 stored, assigning 1.5 counts as equal, and the
            ' field keeps 1.50 with its two decimal places.
            If (Me._Amount.Equals(value) = false) Then
                Me._Amount = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Decimal(8,2) holds six digits before the point and two after, so the largest quantity is
    ''' 999999.99. Fractional quantities are possible.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Quantity", DbType:="Decimal(8,2)")>  _
    Public Property Quantity() As System.Nullable(Of Decimal)
        Get
            Return Me._Quantity
        End Get
        Set
            ' This uses the same value comparison as Amount, so a stored Quantity of 2.00 is not
            ' replaced by an incoming 2, and Nothing over Nothing is left as it is.
            If (Me._Quantity.Equals(value) = false) Then
                Me._Quantity = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Account is required, while AccountKey below is a separate, nullable column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Account", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)>  _
    Public Property Account() As String
        Get
            Return Me._Account
        End Get
        Set
            ' CanBeNull:=false describes the column, but this setter still accepts Nothing,
            ' because its only check is the equality guard.
            If (String.Equals(Me._Account, value) = false) Then
                Me._Account = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Item", DbType:="NVarChar(250)")>  _
    Public Property Item() As String
        Get
            Return Me._Item
        End Get
        Set
            If (String.Equals(Me._Item, value) = false) Then
                Me._Item = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Department", DbType:="NVarChar(50)")>  _
    Public Property Department() As String
        Get
            Return Me._Department
        End Get
        Set
            If (String.Equals(Me._Department, value) = false) Then
                Me._Department = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' NVarChar(MAX) gives AccountingEntity no length cap, unlike every other text column in this
    ''' row.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountingEntity", DbType:="NVarChar(MAX)")>  _
    Public Property AccountingEntity() As String
        Get
            Return Me._AccountingEntity
        End Get
        Set
            If (String.Equals(Me._AccountingEntity, value) = false) Then
                Me._AccountingEntity = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Customer", DbType:="NVarChar(100)")>  _
    Public Property Customer() As String
        Get
            Return Me._Customer
        End Get
        Set
            If (String.Equals(Me._Customer, value) = false) Then
                Me._Customer = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Town", DbType:="NVarChar(30)")>  _
    Public Property Town() As String
        Get
            Return Me._Town
        End Get
        Set
            If (String.Equals(Me._Town, value) = false) Then
                Me._Town = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' PostalCode and Town are nullable here. The PostalCode and City of the animal and owner
    ''' search row are NOT NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PostalCode", DbType:="NVarChar(10)")>  _
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set
            If (String.Equals(Me._PostalCode, value) = false) Then
                Me._PostalCode = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The brackets escape the VB Date keyword, and Name:="Date" ties the property to the result
    ''' column named Date.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Name:="Date", Storage:="_Date", DbType:="DateTime")>  _
    Public Property [Date]() As System.Nullable(Of Date)
        Get
            Return Me._Date
        End Get
        Set
            ' DateTime equality compares ticks only, so a value that differs from the stored one
            ' only in its Kind is treated as equal and is not assigned.
            If (Me._Date.Equals(value) = false) Then
                Me._Date = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_Responsible", DbType:="NVarChar(100)")>  _
    Public Property Responsible() As String
        Get
            Return Me._Responsible
        End Get
        Set
            If (String.Equals(Me._Responsible, value) = false) Then
                Me._Responsible = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' PriceGroup allows 50 characters while PriceGroupType below allows 100. Both lengths are only
    ''' declared column types, and neither setter shortens its value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceGroup", DbType:="NVarChar(50)")>  _
    Public Property PriceGroup() As String
        Get
            Return Me._PriceGroup
        End Get
        Set
            If (String.Equals(Me._PriceGroup, value) = false) Then
                Me._PriceGroup = value
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_PriceGroupType", DbType:="NVarChar(100)")>  _
    Public Property PriceGroupType() As String
        Get
            Return Me._PriceGroupType
        End Get
        Set
            If (String.Equals(Me._PriceGroupType, value) = false) Then
                Me._PriceGroupType = value
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' AccountKey and Account come from the same result row but are mapped independently, and
    ''' nothing in this class links or checks one against the other.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_AccountKey", DbType:="NVarChar(100)")>  _
    Public Property AccountKey() As String
        Get
            Return Me._AccountKey
        End Get
        Set
            ' As in every string setter here, the comparison is case-sensitive, so a change in
            ' letter case alone is stored as a new value.
            If (String.Equals(Me._AccountKey, value) = false) Then
                Me._AccountKey = value
            End If
        End Set
    End Property
End Class
