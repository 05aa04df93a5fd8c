' Maps each row of dbo.tbl_CashTransactionExport to an object for LINQ to SQL, with one property
' per column backed by the private field named in its Storage setting. Every setter does nothing
' when the value is unchanged. Otherwise it raises PropertyChanging before writing the field and
' PropertyChanged with the property name after, which lets a DataContext track edits. The account
' client and cash register links are each held twice: as an integer key column and as an EntityRef
' association. The association setters keep the parent's child collection and the key in step, and
' the key setters refuse changes once the reference has been loaded or assigned.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports System.Data.Linq

''' <summary>
''' Binds the class to the database table named here; the Column and Association attributes below
''' supply the rest of the mapping.
''' </summary>
<Table(Name:="dbo.tbl_CashTransactionExport")> _
Public Class tbl_CashTransactionExport
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Returns the identity key. It stays at the Integer default of 0 until an insert syncs the
    ''' generated value back, unless it is set by hand.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so handlers of that event cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
    End Sub

    Private _col_ID As Integer

    Private _col_ExportType As Integer

    Private _col_Name As String

    Private _col_UserID As Integer

    Private _col_ExportDate As Date

    Private _col_Details As System.Xml.Linq.XElement

    Private _col_ExportedData As System.Xml.Linq.XElement

    Private _col_IsCanceled As System.Nullable(Of Boolean)

    Private _col_CancelDate As System.Nullable(Of Date)

    Private _col_CanceledByUserID As System.Nullable(Of Integer)

    Private _col_AccountClientID As Integer

    Private _col_CashRegister As Integer

    Private _col_Explanation As String

    Private _col_DifferenceCash As Decimal

    Private _col_DifferenceTerminal As Decimal

    Private _col_BankDeposit As Decimal?

    ''' <summary>
    ''' EntityRef is a structure, so Nothing gives an empty reference whose HasLoadedOrAssignedValue
    ''' stays False until an entity is loaded or assigned.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient) = Nothing

    Private _tbl_CashRegister As EntityRef(Of tbl_CashRegister) = Nothing

    ''' <summary>
    ''' The identity primary key is generated by the database; AutoSync.OnInsert copies the new
    ''' value into _col_ID after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Returning early on an equal value raises no events, so a DataContext does not see
            ' the entity as modified.
            If ((Me._col_ID = value)) Then
                Return
            End If
            ' PropertyChanging is raised before the field is overwritten so a change tracker can
            ' still read the original value.
            Me.SendPropertyChanging()
            Me._col_ID = value
            Me.SendPropertyChanged("col_ID")
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportType", DbType:="Int NOT NULL")> _
    Public Property col_ExportType() As Integer
        Get
            Return Me._col_ExportType
        End Get
        Set(value As Integer)
            If ((Me._col_ExportType = value)) Then
                Return
            End If
            Me.SendPropertyChanging()
            Me._col_ExportType = value
            Me.SendPropertyChanged("col_ExportType")
        End Set
    End Property

    ''' <summary>
    ''' NVarChar(250) column that allows NULL, so Nothing is a valid value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(250)")> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' count as different, so switching between them raises both events.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If ((Me._col_UserID = value)) Then
                Return
            End If
            Me.SendPropertyChanging()
            Me._col_UserID = value
            Me.SendPropertyChanged("col_UserID")
        End Set
    End Property

    ''' <summary>
    ''' Set this before insert, because the Date default lies below the range of SQL DateTime and
    ''' would not be accepted by that column.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportDate", DbType:="DateTime NOT NULL")> _
    Public Property col_ExportDate() As Date
        Get
            Return Me._col_ExportDate
        End Get
        Set(value As Date)
            If ((Me._col_ExportDate = value)) Then
                Return
            End If
            Me.SendPropertyChanging()
            Me._col_ExportDate = value
            Me.SendPropertyChanged("col_ExportDate")
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this XML column out of the optimistic concurrency comparison made
    ''' on update and delete.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Details", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Details() As System.Xml.Linq.XElement
        Get
            Return Me._col_Details
        End Get
        Set(value As System.Xml.Linq.XElement)
            ' XElement does not override Equals, so this compares references. Editing the same
            ' element in place raises no events, while assigning a separate but identical element
            ' does.
            If (Object.Equals(Me._col_Details, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Details = value
                Me.SendPropertyChanged("col_Details")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportedData", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_ExportedData() As System.Xml.Linq.XElement
        Get
            Return Me._col_ExportedData
        End Get
        Set(value As System.Xml.Linq.XElement)
            If (Object.Equals(Me._col_ExportedData, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportedData = value
                Me.SendPropertyChanged("col_ExportedData")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsCanceled", DbType:="Bit")> _
    Public Property col_IsCanceled() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsCanceled
        End Get
        Set(value As System.Nullable(Of Boolean))
            ' Nullable Equals treats two Nothing values as equal, but Nothing and False as
            ' different, so both transitions raise events.
            If (Me._col_IsCanceled.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCanceled = value
                Me.SendPropertyChanged("col_IsCanceled")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CancelDate", DbType:="DateTime")> _
    Public Property col_CancelDate() As System.Nullable(Of Date)
        Get
            Return Me._col_CancelDate
        End Get
        Set(value As System.Nullable(Of Date))
            If (Me._col_CancelDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CancelDate = value
                Me.SendPropertyChanged("col_CancelDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CanceledByUserID", DbType:="Int")> _
    Public Property col_CanceledByUserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_CanceledByUserID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_CanceledByUserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CanceledByUserID = value
                Me.SendPropertyChanged("col_CanceledByUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID = value)) Then
                Return
            End If
            ' Once the association has been loaded or assigned, the key may only change through
            ' the tbl_AccountClient property; this keeps the key and the referenced entity from
            ' disagreeing.
            If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                Throw New ForeignKeyReferenceAlreadyHasValueException()
            End If
            Me.SendPropertyChanging()
            Me._col_AccountClientID = value
            Me.SendPropertyChanged("col_AccountClientID")
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CashRegister", DbType:="Int NOT NULL")> _
    Public Property col_CashRegister() As Integer
        Get
            Return Me._col_CashRegister
        End Get
        Set(value As Integer)
            If ((Me._col_CashRegister = value)) Then
                Return
            End If
            ' Same guard as the account client key: a loaded or assigned tbl_CashRegister
            ' reference locks this key.
            If Me._tbl_CashRegister.HasLoadedOrAssignedValue Then
                Throw New ForeignKeyReferenceAlreadyHasValueException()
            End If
            Me.SendPropertyChanging()
            Me._col_CashRegister = value
            Me.SendPropertyChanged("col_CashRegister")
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Explanation", DbType:="NVarChar(MAX)")> _
    Public Property col_Explanation() As String
        Get
            Return Me._col_Explanation
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Explanation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Explanation = value
                Me.SendPropertyChanged("col_Explanation")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,4) keeps at most four decimal places, so 12.34567 cannot be stored exactly. This
    ''' leaves fourteen digits before the point.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DifferenceCash", DbType:="Decimal(18,4) NOT NULL")> _
    Public Property col_DifferenceCash() As Decimal
        Get
            Return Me._col_DifferenceCash
        End Get
        Set(value As Decimal)
            If ((Me._col_DifferenceCash = value)) Then
                Return
            End If
            Me.SendPropertyChanging()
            Me._col_DifferenceCash = value
            Me.SendPropertyChanged("col_DifferenceCash")
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DifferenceTerminal", DbType:="Decimal(18,4) NOT NULL")> _
    Public Property col_DifferenceTerminal() As Decimal
        Get
            Return Me._col_DifferenceTerminal
        End Get
        Set(value As Decimal)
            If ((Me._col_DifferenceTerminal = value)) Then
                Return
            End If
            Me.SendPropertyChanging()
            Me._col_DifferenceTerminal = value
            Me.SendPropertyChanged("col_DifferenceTerminal")
        End Set
    End Property

    ''' <summary>
    ''' Unlike the two difference columns, this amount is nullable, so Nothing means no deposit
    ''' value was recorded.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BankDeposit", DbType:="Decimal(18,4)")> _
    Public Property col_BankDeposit() As Decimal?
        Get
            Return Me._col_BankDeposit
        End Get
        Set(value As Decimal?)
            If (Me._col_BankDeposit.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BankDeposit = value
                Me.SendPropertyChanged("col_BankDeposit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins col_AccountClientID on this side to col_ID on tbl_AccountClient; IsForeignKey marks
    ''' this entity as the child.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_CashTransactionExport", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' Proceeds when the entity differs, or when the reference was never loaded or
            ' assigned. So even a first assignment of Nothing runs and marks the reference as
            ' assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    ' The reference is cleared before the old parent's collection is updated, so
                    ' by the time Remove runs this entity no longer points at that parent.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_CashTransactionExports.Remove(Me)
                End If

                Me._tbl_AccountClient.Entity = value
                If (value IsNot Nothing) Then
                    ' Adds this entity to the new parent's collection, then copies the parent's
                    ' current col_ID into the key field directly, without raising a separate
                    ' col_AccountClientID notification.
                    value.tbl_CashTransactionExports.Add(Me)
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' Nothing assigned to an Integer gives 0, so detaching the parent leaves the
                    ' key at 0.
                    Me._col_AccountClientID = Nothing
                End If

                ' Only the association name is reported, even though the key field changed as
                ' well.
                Me.SendPropertyChanged("tbl_AccountClient")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Joins col_CashRegister on this side to col_ID on tbl_CashRegister; the setter follows the
    ''' same steps as tbl_AccountClient.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CashRegister_tbl_CashTransactionExport", Storage:="_tbl_CashRegister", ThisKey:="col_CashRegister", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_CashRegister() As tbl_CashRegister
        Get
            Return Me._tbl_CashRegister.Entity
        End Get
        Set(value As tbl_CashRegister)
            Dim previousValue As tbl_CashRegister = Me._tbl_CashRegister.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_CashRegister.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Detaches from the previous cash register, clearing the reference before removing
                ' this entity from that register's collection.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_CashRegister.Entity = Nothing
                    previousValue.tbl_CashTransactionExports.Remove(Me)
                End If

                Me._tbl_CashRegister.Entity = value
                If (value IsNot Nothing) Then
                    value.tbl_CashTransactionExports.Add(Me)
                    ' Writes the key field directly with the register's current col_ID, bypassing
                    ' the col_CashRegister setter and its guard.
                    Me._col_CashRegister = value.col_ID
                Else
                    ' With no register assigned, the key falls back to the Integer default of 0.
                    Me._col_CashRegister = Nothing
                End If

                Me.SendPropertyChanged("tbl_CashRegister")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Raised with the shared empty-name arguments before any property value changes.
    ''' </summary>
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    ''' <summary>
    ''' Raised after a change, carrying the name of the property that changed.
    ''' </summary>
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the event only when at least one handler is attached; being Overridable lets
    ''' subclasses add their own behaviour.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a new arguments object for each call so handlers receive the exact property name
    ''' passed by the setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Me.PropertyChangedEvent IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
