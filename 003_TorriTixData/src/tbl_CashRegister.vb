' Maps one row of dbo.tbl_CashRegisters to an object for LINQ to SQL. It holds a client account
' number, a computer name, a register number, an optional cash amount, last-used Z-report and
' register counters, a reset flag and an active flag. Scalar setters compare, raise
' PropertyChanging, write the field and raise PropertyChanged, so unchanged assignments raise
' nothing. The register also owns an EntitySet of tbl_CashTransactionExport rows, matched on their
' col_CashRegister key. The constructor wires attach and detach callbacks, so adding or removing
' an export in this set also sets or clears that export's tbl_CashRegister reference.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_CashRegisters")> _
Public Class tbl_CashRegister
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    Private _col_ID As Integer
    Private _col_AccountClientID As Integer
    Private _col_ComputerName As String
    Private _col_RegisterNumber As String
    Private _col_CashAmount As Nullable(Of Decimal)
    Private _col_LastUsedZreportNumber As Nullable(Of Integer)
    Private _col_LastUsedCashRegisterNumber As Nullable(Of Integer)
    Private _col_IsResetedCash As Nullable(Of Boolean)
    Private _col_IsActive As Boolean
    ''' <summary>
    ''' Each Add or Remove on this set runs one of the callbacks passed in the constructor, keeping
    ''' the export's side of the link in step.
    ''' </summary>
    Private _tbl_CashTransactionExports As EntitySet(Of tbl_CashTransactionExport)
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Returns the primary key, which is 0 until an insert is submitted and the identity is copied
    ''' back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    Public Sub New()
        MyBase.New()
        ' AddressOf binds both callbacks to this instance, so every export added here is pointed
        ' back at this particular register.
        Me._tbl_CashTransactionExports = New EntitySet(Of tbl_CashTransactionExport)(AddressOf Me.attach_tbl_CashTransactionExports, AddressOf Me.detach_tbl_CashTransactionExports)
    End Sub
    ''' <summary>
    ''' The database assigns this identity on insert, and AutoSync.OnInsert copies it back into
    ''' _col_ID.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountClientID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property
    <Column(Storage:="_col_ComputerName", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)> _
    Public Property col_ComputerName() As String
        Get
            Return Me._col_ComputerName
        End Get
        Set(ByVal value As String)
            ' The comparison is ordinal and case-sensitive, so changing only the letter case of a
            ' computer name counts as a change.
            If (String.Equals(Me._col_ComputerName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ComputerName = value
                Me.SendPropertyChanged("col_ComputerName")
            End If
        End Set
    End Property
    <Column(Storage:="_col_RegisterNumber", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_RegisterNumber() As String
        Get
            Return Me._col_RegisterNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RegisterNumber, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RegisterNumber = value
                Me.SendPropertyChanged("col_RegisterNumber")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Decimal equality is numeric, so replacing 10.5 with 10.50 raises no events even though the
    ''' scale differs. Nothing versus 0 does raise them.
    ''' </summary>
    <Column(Storage:="_col_CashAmount", DbType:="Decimal(18,4)")> _
    Public Property col_CashAmount() As Nullable(Of Decimal)
        Get
            Return Me._col_CashAmount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If (Me._col_CashAmount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CashAmount = value
                Me.SendPropertyChanged("col_CashAmount")
            End If
        End Set
    End Property
    <Column(Storage:="_col_LastUsedZreportNumber", DbType:="Int")> _
    Public Property col_LastUsedZreportNumber() As Nullable(Of Integer)
        Get
            Return Me._col_LastUsedZreportNumber
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nothing and 0 are different values for Nullable Equals, so setting a counter from
            ' Nothing to 0 raises both events.
            If (Me._col_LastUsedZreportNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastUsedZreportNumber = value
                Me.SendPropertyChanged("col_LastUsedZreportNumber")
            End If
        End Set
    End Property
    <Column(Storage:="_col_LastUsedCashRegisterNumber", DbType:="Int")> _
    Public Property col_LastUsedCashRegisterNumber() As Nullable(Of Integer)
        Get
            Return Me._col_LastUsedCashRegisterNumber
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_LastUsedCashRegisterNumber.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LastUsedCashRegisterNumber = value
                Me.SendPropertyChanged("col_LastUsedCashRegisterNumber")
            End If
        End Set
    End Property
    ''' <summary>
    ''' This flag has three states, Nothing, True and False, so moving from Nothing to False counts
    ''' as a change.
    ''' </summary>
    <Column(Storage:="_col_IsResetedCash", DbType:="Bit")> _
    Public Property col_IsResetedCash() As Nullable(Of Boolean)
        Get
            Return Me._col_IsResetedCash
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_IsResetedCash.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsResetedCash = value
                Me.SendPropertyChanged("col_IsResetedCash")
            End If
        End Set
    End Property
    <Column(Storage:="_col_IsActive", DbType:="Bit")> _
    Public Property col_IsActive() As Boolean
        Get
            Return Me._col_IsActive
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsActive = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property
    ''' <summary>
    ''' Exports are matched by comparing this register's col_ID with their col_CashRegister. For an
    ''' unsaved register, col_ID is still 0.
    ''' </summary>
    <Association(Name:="tbl_CashRegister_tbl_CashTransactionExport", Storage:="_tbl_CashTransactionExports", ThisKey:="col_ID", OtherKey:="col_CashRegister")> _
    Public Property tbl_CashTransactionExports() As EntitySet(Of tbl_CashTransactionExport)
        Get
            Return Me._tbl_CashTransactionExports
        End Get
        Set(ByVal value As EntitySet(Of tbl_CashTransactionExport))
            ' Assign keeps the same EntitySet instance, with its callbacks, and replaces its
            ' contents with those of value.
            Me._tbl_CashTransactionExports.Assign(value)
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Raised before any write, with the shared empty-name arguments, so a change tracker can
    ''' record old values first.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    ''' <summary>
    ''' Raising PropertyChanging first tells a change tracker that this register is about to change.
    ''' Assigning the export's tbl_CashRegister then sets the other end of the link.
    ''' </summary>
    Private Sub attach_tbl_CashTransactionExports(ByVal entity As tbl_CashTransactionExport)
        Me.SendPropertyChanging()
        entity.tbl_CashRegister = Me
    End Sub
    ''' <summary>
    ''' This is the removal counterpart: the register announces the change, then the export's
    ''' reference is cleared so it no longer points here.
    ''' </summary>
    Private Sub detach_tbl_CashTransactionExports(ByVal entity As tbl_CashTransactionExport)
        Me.SendPropertyChanging()
        entity.tbl_CashRegister = Nothing
    End Sub
End Class
