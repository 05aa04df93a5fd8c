' Maps one row of dbo.tbl_InventoryAssemblyParts for LINQ to SQL, linking an assembled inventory
' unit to one of its part units with a quantity. The row's key is the pair of unit IDs. Each ID is
' also the foreign key of an EntityRef to tbl_InventoryUnit, so setting either association keeps
' the matching ID field and the other side's child collection in step. Quantity and DerivedUnit
' show the integer col_Quantity in a unit chosen through the part unit's tbl_MetricSystemUnit, and
' cache both values in fields that are not mapped. Mapped setters raise PropertyChanging before
' the store and PropertyChanged after it so the DataContext can track edits.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_InventoryAssemblyParts")> _
Public Class tbl_InventoryAssemblyPart
    Inherits EntityBase
    Implements INotifyPropertyChanging
    Implements INotifyPropertyChanged

    Private _col_InventoryUnitID As Integer
    Private _col_AssemblyPartID As Integer
    Private _col_Quantity As Integer
    Private _col_DisassembleInto As Nullable(Of Integer)
    Private _tbl_InventoryUnit As EntityRef(Of tbl_InventoryUnit)
    Private _tbl_InventoryUnit1 As EntityRef(Of tbl_InventoryUnit)

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' raise, so a listener cannot learn from it which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged


    ''' <summary>
    ''' Returns only the part half of the two-column key, so rows for different assemblies that use
    ''' the same part give the same ID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_AssemblyPartID
    End Function


    ''' <summary>
    ''' Alias for tbl_InventoryUnit, the association keyed by col_InventoryUnitID; both get and set
    ''' go through that property's synchronisation.
    ''' </summary>
    Public Property tbl_AssembledInventoryUnit() As tbl_InventoryUnit
        Get
            Return Me.tbl_InventoryUnit
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Me.tbl_InventoryUnit = value
        End Set
    End Property

    ''' <summary>
    ''' Alias for tbl_InventoryUnit1, keyed by col_AssemblyPartID; Quantity and DerivedUnit read the
    ''' unit system from this side.
    ''' </summary>
    Public Property tbl_AssemblyPartInventoryUnit() As tbl_InventoryUnit
        Get
            Return Me.tbl_InventoryUnit1
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Me.tbl_InventoryUnit1 = value
        End Set
    End Property

    ''' <summary>
    ''' Cached amount in DerivedUnit terms. It is not a mapped column, so it is rebuilt from
    ''' col_Quantity on a freshly loaded entity.
    ''' </summary>
    Private m_Quantity As Decimal
    Public Property Quantity() As Decimal
        Get
            ' Zero doubles as "not computed yet", so a real quantity of 0 is converted again on
            ' every read. With no part unit assigned, the getter just returns the cache.
            If m_Quantity = 0 AndAlso tbl_AssemblyPartInventoryUnit IsNot Nothing Then
                m_Quantity = tbl_AssemblyPartInventoryUnit.tbl_MetricSystemUnit.ConvertToDerivedUnitValue(col_Quantity, DerivedUnit)
            End If
            Return m_Quantity
        End Get
        Set(ByVal value As Decimal)
            m_Quantity = value
            ' Without a unit only the cache changes and col_Quantity keeps its old value. With a
            ' unit, the stored integer is amount times ratio, e.g. 2.5 with col_Ratio 1000 writes
            ' 2500.
            If m_DerivedUnit IsNot Nothing Then
                col_Quantity = m_Quantity * m_DerivedUnit.col_Ratio
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unit the Quantity is shown in. The first time it is read with a part unit present,
    ''' GetDefaultDerivedUnit picks it from the stored integer.
    ''' </summary>
    Private m_DerivedUnit As tbl_MetricSystemDerivedUnit
    Public Property DerivedUnit() As tbl_MetricSystemDerivedUnit
        Get
            If m_DerivedUnit Is Nothing AndAlso tbl_AssemblyPartInventoryUnit IsNot Nothing Then
                m_DerivedUnit = tbl_AssemblyPartInventoryUnit.tbl_MetricSystemUnit.GetDefaultDerivedUnit(col_Quantity)
            End If
            Return m_DerivedUnit
        End Get
        Set(ByVal value As tbl_MetricSystemDerivedUnit)
            ' If Quantity was already read, the cached amount is kept and only its stored form is
            ' rescaled: a shown 3 switched to a unit with col_Ratio 1000 stores 3000.
            m_DerivedUnit = value
            ' This uses Quantity, so a stored amount not yet read is first converted into the
            ' new unit before col_Quantity is written.
            If m_DerivedUnit IsNot Nothing Then col_Quantity = Quantity * m_DerivedUnit.col_Ratio
        End Set
    End Property

    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so this leaves both references empty and unloaded;
        ' HasLoadedOrAssignedValue stays False until an association is set or loaded.
        Me._tbl_InventoryUnit = CType(Nothing, EntityRef(Of tbl_InventoryUnit))
        Me._tbl_InventoryUnit1 = CType(Nothing, EntityRef(Of tbl_InventoryUnit))
    End Sub

    <Column(Storage:="_col_InventoryUnitID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_InventoryUnitID() As Integer
        Get
            Return Me._col_InventoryUnitID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_InventoryUnitID = value) = False) Then
                ' The key cannot change while the association is loaded or assigned, because key
                ' and reference would then disagree; change tbl_InventoryUnit instead.
                If Me._tbl_InventoryUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InventoryUnitID = value
                Me.SendPropertyChanged("col_InventoryUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AssemblyPartID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_AssemblyPartID() As Integer
        Get
            Return Me._col_AssemblyPartID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AssemblyPartID = value) = False) Then
                ' Same rule for the part key: once tbl_InventoryUnit1 holds a value, change that
                ' association and not this ID.
                If Me._tbl_InventoryUnit1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AssemblyPartID = value
                Me.SendPropertyChanged("col_AssemblyPartID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Quantity", DbType:="Int NOT NULL")> _
    Public Property col_Quantity() As Integer
        Get
            Return Me._col_Quantity
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Quantity = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Quantity = value
                Me.SendPropertyChanged("col_Quantity")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DisassembleInto", DbType:="Int")> _
    Public Property col_DisassembleInto() As Nullable(Of Integer)
        Get
            Return Me._col_DisassembleInto
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so clearing an already empty
            ' value raises no events.
            If (Me._col_DisassembleInto.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DisassembleInto = value
                Me.SendPropertyChanged("col_DisassembleInto")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryUnit_tbl_InventoryAssemblyPart", Storage:="_tbl_InventoryUnit", ThisKey:="col_InventoryUnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryUnit() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit.Entity
            ' The HasLoadedOrAssignedValue test lets an assignment to an untouched reference run
            ' even when the value is unchanged, for example Nothing, so that the reference becomes
            ' assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Entity is cleared before the old parent's collection is told, so code reacting
                ' to the Remove already sees this row detached.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryUnit.Entity = Nothing
                    previousValue.tbl_InventoryAssemblyParts.Remove(Me)
                End If
                Me._tbl_InventoryUnit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryAssemblyParts.Add(Me)
                    ' The raw field is written instead of col_InventoryUnitID because that setter
                    ' would throw now that the reference holds a value; no separate key events are
                    ' raised.
                    Me._col_InventoryUnitID = value.col_ID
                Else
                    ' With no parent the key falls back to 0, Integer's default.
                    Me._col_InventoryUnitID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnit")
            End If
        End Set
    End Property

    <Association(Name:="tbl_InventoryUnit_tbl_InventoryAssemblyPart1", Storage:="_tbl_InventoryUnit1", ThisKey:="col_AssemblyPartID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_InventoryUnit1() As tbl_InventoryUnit
        Get
            Return Me._tbl_InventoryUnit1.Entity
        End Get
        Set(ByVal value As tbl_InventoryUnit)
            ' Mirrors the tbl_InventoryUnit setter for the part side, using
            ' tbl_InventoryAssemblyParts1 and col_AssemblyPartID.
            Dim previousValue As tbl_InventoryUnit = Me._tbl_InventoryUnit1.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_InventoryUnit1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_InventoryUnit1.Entity = Nothing
                    previousValue.tbl_InventoryAssemblyParts1.Remove(Me)
                End If
                Me._tbl_InventoryUnit1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_InventoryAssemblyParts1.Add(Me)
                    Me._col_AssemblyPartID = value.col_ID
                Else
                    Me._col_AssemblyPartID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_InventoryUnit1")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
