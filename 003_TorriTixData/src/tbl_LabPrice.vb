' Maps one row of the dbo.tbl_LabPrice table for LINQ to SQL as a standalone entity with no
' associations. It holds a row's identifying text columns, a price reference number, discount and
' pricing flags, and user and date fields. Each property setter compares the new value with the
' stored one and, only when they differ, raises PropertyChanging, stores the value and raises
' PropertyChanged with the property's name. GetID exposes the identity key to EntityBase.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_LabPrice")> _
Public Class tbl_LabPrice
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    
    ''' <summary>
    ''' A single shared, nameless instance is used for each PropertyChanging raise, so handlers
    ''' learn that some property will change but not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_LabLinkId As String
    
    Private _col_EquipmentCode As String
    
    Private _col_ProfileName As String
    
    Private _col_AnalysisName As String
    
    Private _col_PriceReferenceID As Integer
    
    Private _col_PricedBySum As System.Nullable(Of Boolean)
    
    Private _col_DiscountAmount As System.Nullable(Of Decimal)
    
    Private _col_DiscountPercentage As System.Nullable(Of Decimal)
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_RDate As System.Nullable(Of Date)
    
    Private _col_GroupName As String
    
    ''' <summary>
    ''' Gives EntityBase the primary key, which is filled in from the database identity after an
    ''' insert syncs it back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Database-generated identity; AutoSync.OnInsert writes the new key back into _col_ID after
    ''' the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Equal values skip both events, so reassigning the same key leaves the row unchanged
            ' to the tracker.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabLinkId", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_LabLinkId() As String
        Get
            Return Me._col_LabLinkId
        End Get
        Set
            ' Shared String.Equals is ordinal and case-sensitive and treats two Nothing values as
            ' equal; the column itself is declared NOT NULL.
            If (String.Equals(Me._col_LabLinkId, value) = false) Then
                Me.SendPropertyChanging
                Me._col_LabLinkId = value
                Me.SendPropertyChanged("col_LabLinkId")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_EquipmentCode", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>  _
    Public Property col_EquipmentCode() As String
        Get
            Return Me._col_EquipmentCode
        End Get
        Set
            If (String.Equals(Me._col_EquipmentCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_EquipmentCode = value
                Me.SendPropertyChanged("col_EquipmentCode")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Nullable text column, so Nothing is a valid stored value here, unlike the two columns above.
    ''' </summary>
    <Column(Storage:="_col_ProfileName", DbType:="NVarChar(200)")>  _
    Public Property col_ProfileName() As String
        Get
            Return Me._col_ProfileName
        End Get
        Set
            If (String.Equals(Me._col_ProfileName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ProfileName = value
                Me.SendPropertyChanged("col_ProfileName")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_AnalysisName", DbType:="NVarChar(200)")>  _
    Public Property col_AnalysisName() As String
        Get
            Return Me._col_AnalysisName
        End Get
        Set
            If (String.Equals(Me._col_AnalysisName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_AnalysisName = value
                Me.SendPropertyChanged("col_AnalysisName")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A plain integer with no mapped association here, so unlike foreign-key setters it has no
    ''' guard before the assignment.
    ''' </summary>
    <Column(Storage:="_col_PriceReferenceID", DbType:="Int NOT NULL")>  _
    Public Property col_PriceReferenceID() As Integer
        Get
            Return Me._col_PriceReferenceID
        End Get
        Set
            If ((Me._col_PriceReferenceID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_PriceReferenceID = value
                Me.SendPropertyChanged("col_PriceReferenceID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_PricedBySum", DbType:="Bit")>  _
    Public Property col_PricedBySum() As System.Nullable(Of Boolean)
        Get
            Return Me._col_PricedBySum
        End Get
        Set
            ' Nullable Equals treats Nothing and False as different, so moving between them raises
            ' both events.
            If ((Me._col_PricedBySum.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_PricedBySum = value
                Me.SendPropertyChanged("col_PricedBySum")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_DiscountAmount", DbType:="Money")>  _
    Public Property col_DiscountAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountAmount
        End Get
        Set
            ' Decimal equality compares numeric value, so replacing 5.0 with 5.00 counts as no
            ' change and raises nothing.
            If ((Me._col_DiscountAmount.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_DiscountAmount = value
                Me.SendPropertyChanged("col_DiscountAmount")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The Decimal(4,2) column holds two digits on each side of the point, up to 99.99 in
    ''' magnitude; the setter stores whatever decimal it receives.
    ''' </summary>
    <Column(Storage:="_col_DiscountPercentage", DbType:="Decimal(4,2)")>  _
    Public Property col_DiscountPercentage() As System.Nullable(Of Decimal)
        Get
            Return Me._col_DiscountPercentage
        End Get
        Set
            If ((Me._col_DiscountPercentage.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_DiscountPercentage = value
                Me.SendPropertyChanged("col_DiscountPercentage")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_RDate", DbType:="DateTime")>  _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            ' Nullable Date comparison: any difference in the date or time, or a switch to or from
            ' Nothing, counts as a change.
            If ((Me._col_RDate.Equals(value)) = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_GroupName", DbType:="NVarChar(200)")>  _
    Public Property col_GroupName() As String
        Get
            Return Me._col_GroupName
        End Get
        Set
            If (String.Equals(Me._col_GroupName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_GroupName = value
                Me.SendPropertyChanged("col_GroupName")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' Raises the event only when a handler is attached, passing the shared nameless arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanging(Me, tbl_LabPrice.emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' New arguments are built for each call so handlers receive the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing)  _
                    = false) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
