Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel

<TableAttribute(Name:="dbo.tbl_InventoryStockCountItem")>
Public Class tbl_InventoryStockCountItem
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region " extra "
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public ReadOnly Property LocationDisplay As String
        Get
            Return If(tbl_InventoryLocation Is Nothing, "", tbl_InventoryLocation.col_LocationPath)
        End Get
    End Property

    Public ReadOnly Property InventoryUnitDisplay As String
        Get
            Return If(tbl_InventoryUnit Is Nothing, "", tbl_InventoryUnit.col_Name)
        End Get
    End Property

    Public ReadOnly Property BarCodeDisplay As String
        Get
            Return If(tbl_InventoryUnit Is Nothing, "", tbl_InventoryUnit.col_BarCode)
        End Get
    End Property

    Public ReadOnly Property TheoreticalCount As Decimal
        Get
            SetDefaultMetricSystemDerivedUnit()
            Return tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_TheoreticalCount, Me.MetricSystemDerivedUnit)
        End Get
    End Property

    Public ReadOnly Property TheoreticalCountDisplay As String
        Get
            SetDefaultMetricSystemDerivedUnit()
            Return tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(Me.col_TheoreticalCount, Me.MetricSystemDerivedUnit, "###,###,###,###,##0.###############")
        End Get
    End Property

    Public Property RealCount As Decimal?
        Get
            SetDefaultMetricSystemDerivedUnit()
            Dim result As Decimal? = Nothing
            If Me.col_RealCount.HasValue Then
                result = tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_RealCount.Value, Me.MetricSystemDerivedUnit)
            End If
            Return result
        End Get
        Set(value As Decimal?)
            SetDefaultMetricSystemDerivedUnit()
            If value.HasValue Then
                Me.col_RealCount = tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToSKU(value.Value, Me.MetricSystemDerivedUnit)
            Else
                Me.col_RealCount = Nothing
            End If
        End Set
    End Property

    Public ReadOnly Property RealCountDisplay As String
        Get
            If Me.col_RealCount.HasValue Then
                SetDefaultMetricSystemDerivedUnit()
                Return tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(Me.col_RealCount.Value, Me.MetricSystemDerivedUnit, "###,###,###,###,##0.###############")
            Else
                Return ""
            End If
        End Get
    End Property

    Private m_MetricSystemDerivedUnitName As String
    Public Property MetricSystemDerivedUnitName As String
        Get
            If String.IsNullOrWhiteSpace(m_MetricSystemDerivedUnitName) OrElse m_MetricSystemDerivedUnitName <> MetricSystemDerivedUnit.col_Name Then
                SetDefaultMetricSystemDerivedUnit()
                m_MetricSystemDerivedUnitName = MetricSystemDerivedUnit.col_Name
            End If
            Return m_MetricSystemDerivedUnitName
        End Get
        Set(value As String)
            m_MetricSystemDerivedUnitName = value
        End Set
    End Property

    Public Property MetricSystemDerivedUnit As tbl_MetricSystemDerivedUnit

    Public ReadOnly Property Difference As Decimal
        Get
            If Me.col_RealCount.HasValue Then
                Return tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_TheoreticalCount - Me.col_RealCount.Value, Me.MetricSystemDerivedUnit)
            Else
                Return tbl_InventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(Me.col_TheoreticalCount, Me.MetricSystemDerivedUnit)
            End If
        End Get
    End Property

    Public ReadOnly Property DifferenceDisplay As String
        Get
            If Me.col_RealCount.HasValue Then
                Return tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(Me.col_TheoreticalCount - Me.col_RealCount.Value, Me.MetricSystemDerivedUnit, "###,###,###,###,##0.###############")
            Else
                Return tbl_InventoryUnit.tbl_MetricSystemUnit.GetDisplayValue(Me.col_TheoreticalCount, Me.MetricSystemDerivedUnit, "###,###,###,###,##0.###############")
            End If
        End Get
    End Property

    Public ReadOnly Property TheoreticalStockValueDisplay As String
        Get
            If Me.col_TheoreticalStockValue.HasValue Then
                Return Me.col_TheoreticalStockValue.Value.ToString("C2")
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property RealStockValueDisplay As String
        Get
            If Me.col_RealStockValue.HasValue Then
                Return Me.col_RealStockValue.Value.ToString("C2")
            Else
                Return ""
            End If
        End Get
    End Property

    Public ReadOnly Property AvgUnitPrice As Decimal
        Get
            Return If(Me.col_RealStockValue.HasValue AndAlso Me.col_RealStockValue.Value > 0 AndAlso Me.col_RealCount.HasValue AndAlso Me.col_RealCount.Value > 0, Me.col_RealStockValue.Value / Me.col_RealCount.Value, 0)
        End Get
    End Property
    Public ReadOnly Property AvgUnitPriceDisplay As String
        Get
            Return If(Me.col_RealStockValue.HasValue AndAlso Me.col_RealStockValue.Value > 0 AndAlso Me.col_RealCount.HasValue AndAlso Me.col_RealCount.Value > 0, (Me.col_RealStockValue.Value / Me.col_RealCount.Value).ToString("C2"), "")
        End Get
    End Property


    Public ReadOnly Property StockValueDisplay As String
        Get
            If Me.tbl_InventoryStockCount.col_DateCompleted.HasValue Then
                Return RealStockValueDisplay
            Else
                Return TheoreticalStockValueDisplay
            End If
        End Get
    End Property

    Public ReadOnly Property StockValue As Decimal
        Get
            If Me.tbl_InventoryStockCount IsNot Nothing AndAlso Me.tbl_InventoryStockCount.col_DateCompleted.HasValue Then
                Return If(Me.col_RealStockValue.HasValue, Me.col_RealStockValue.Value, 0)
            Else
                If Me.col_RealStockValue.HasValue Then
                    Return Me.col_RealStockValue.Value
                ElseIf Me.col_TheoreticalStockValue.HasValue Then
                    Return Me.col_TheoreticalStockValue.Value
                Else
                    Return 0
                End If
            End If
        End Get
    End Property

    Private Sub SetDefaultMetricSystemDerivedUnit()
        If MetricSystemDerivedUnit Is Nothing Then
            MetricSystemDerivedUnit = Me.tbl_InventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(Me.col_TheoreticalCount)
        End If
    End Sub

#End Region

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_InventoryStockCountID As Integer

    Private _col_IsCorrect As Boolean

    Private _col_InventoryUnitID As Integer

    Private _col_InventoryStorageID As Integer

    Private _col_Barcode As String

    Private _col_TheoreticalCount As Integer

    Private _col_RealCount As Nullable(Of Integer)

    Private _col_UDate As Nullable(Of Date)

    Private _col_CountedByUserID As Nullable(Of Integer)

    Private _col_TheoreticalStockValue As Nullable(Of Decimal)

    Private _col_RealStockValue As Nullable(Of Decimal)

    Private _col_Submitted As Boolean

    Private _tbl_InventoryLocation As EntityRef(Of tbl_InventoryLocation)

    Private _tbl_InventoryStockCount As EntityRef(Of tbl_InventoryStockCount)

    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)

    Public Sub New()
        MyBase.New()
        Me._tbl_InventoryLocation = CType(Nothing, EntityRef(Of tbl_InventoryLocation))
        Me._tbl_InventoryStockCount = CType(Nothing, EntityRef(Of tbl_InventoryStockCount))
        Me._tbl_InventoryUnit = CType(Nothing, EntityRef(Of tbl_InventoryUnit))
    End Sub

    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_InventoryStockCountID", DbType:="Int NOT NULL")>
    Public Property col_InventoryStockCountID() As Integer
        Get
            Return Me._col_InventoryStockCountID
        End Get
        Set(value As Integer)
            If ((Me._col_InventoryStockCountID = value) = False) Then
                If Me._tbl_InventoryStockCount.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryStockCountID = value
                Me.SendPropertyChanged("col_InventoryStockCountID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_IsCorrect", DbType:="Bit NOT NULL")>
    Public Property col_IsCorrect() As Boolean
        Get
            Return Me._col_IsCorrect
        End Get
        Set(value As Boolean)
            If ((Me._col_IsCorrect = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCorrect = value
                Me.SendPropertyChanged("col_IsCorrect")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL")>
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set(value As Integer)
            If ((Me._col_InventoryUnitID = value) = False) Then
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_InventoryStorageID", DbType:="Int NOT NULL")>
    Public Property col_InventoryStorageID() As Integer
        Get
            Return Me._col_InventoryStorageID
        End Get
        Set(value As Integer)
            If ((Me._col_InventoryStorageID = value) = False) Then
                If Me._tbl_InventoryLocation.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryStorageID = value
                Me.SendPropertyChanged("col_InventoryStorageID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Barcode", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Barcode() As String
        Get
            Return Me._col_Barcode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Barcode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Barcode = value
                Me.SendPropertyChanged("col_Barcode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_TheoreticalCount", DbType:="Int NOT NULL")>
    Public Property col_TheoreticalCount() As Integer
        Get
            Return Me._col_TheoreticalCount
        End Get
        Set(value As Integer)
            If ((Me._col_TheoreticalCount = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TheoreticalCount = value
                Me.SendPropertyChanged("col_TheoreticalCount")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RealCount", DbType:="Int")>
    Public Property col_RealCount() As Nullable(Of Integer)
        Get
            Return Me._col_RealCount
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_RealCount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RealCount = value
                Me.SendPropertyChanged("col_RealCount")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")>
    Public Property col_UDate() As Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_CountedByUserID", DbType:="Int")>
    Public Property col_CountedByUserID() As Nullable(Of Integer)
        Get
            Return Me._col_CountedByUserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_CountedByUserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CountedByUserID = value
                Me.SendPropertyChanged("col_CountedByUserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_TheoreticalStockValue", DbType:="Money")>
    Public Property col_TheoreticalStockValue() As Nullable(Of Decimal)
        Get
            Return Me._col_TheoreticalStockValue
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_TheoreticalStockValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TheoreticalStockValue = value
                Me.SendPropertyChanged("col_TheoreticalStockValue")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_RealStockValue", DbType:="Money")>
    Public Property col_RealStockValue() As Nullable(Of Decimal)
        Get
            Return Me._col_RealStockValue
        End Get
        Set(value As Nullable(Of Decimal))
            If (Me._col_RealStockValue.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RealStockValue = value
                Me.SendPropertyChanged("col_RealStockValue")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Submitted", DbType:="BIT NOT NULL")>
    Public Property col_Submitted() As Boolean
        Get
            Return Me._col_Submitted
        End Get
        Set(value As Boolean)
            If ((Me._col_Submitted = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Submitted = value
                Me.SendPropertyChanged("col_Submitted")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_InventoryLocation_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryLocation", ThisKey:="col_InventoryStorageID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryLocation() As tbl_InventoryLocation
        Get
            Return Me._tbl_InventoryLocation.Entity
        End Get
        Set(value As tbl_InventoryLocation)
            Dim previousValue As tbl_InventoryLocation = Me._tbl_InventoryLocation.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryLocation.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryLocation.Entity = Nothing
                    previousValue.tbl_InventoryStockCountItems.Remove(Me)
                End If
                Me._tbl_InventoryLocation.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryStockCountItems.Add(Me)
                    Me._col_InventoryStorageID = value.col_ID
                Else
                    Me._col_InventoryStorageID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryLocation")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_InventoryStockCount_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryStockCount", ThisKey:="col_InventoryStockCountID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryStockCount() As tbl_InventoryStockCount
        Get
            Return Me._tbl_InventoryStockCount.Entity
        End Get
        Set(value As tbl_InventoryStockCount)
            Dim previousValue As tbl_InventoryStockCount = Me._tbl_InventoryStockCount.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryStockCount.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryStockCount.Entity = Nothing
                    previousValue.tbl_InventoryStockCountItems.Remove(Me)
                End If
                Me._tbl_InventoryStockCount.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryStockCountItems.Add(Me)
                    Me._col_InventoryStockCountID = value.col_ID
                Else
                    Me._col_InventoryStockCountID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryStockCount")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_InventoryUnit_tbl_InventoryStockCountItem", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set(value As tbl_InventoryUnit)
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryStockCountItems.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryStockCountItems.Add(Me)
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    Me._col_InventoryUnitID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
