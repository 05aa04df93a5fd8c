' Maps one row of the dbo.tbl_BillReminder table to a LINQ to SQL entity. Each private field backs
' one column, and an EntityRef backs the link to the parent tbl_Bill row. Every column setter
' follows the same path: compare with the stored value, raise PropertyChanging, store, then raise
' PropertyChanged with the property name, so a DataContext change tracker sees the object before
' and after each real edit. The foreign key col_BillID and the tbl_Bill reference are kept in
' step, and once the reference is loaded or assigned the key can only change through tbl_Bill.
' OnSaving stamps the current user on inserts.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_BillReminder")>
Public Class tbl_BillReminder
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Primary key filled by the database identity; it holds 0 until the row is inserted and the
    ''' generated value is synced back.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' Foreign key to tbl_Bill.col_ID; the tbl_Bill setter writes it directly, so it matches the
    ''' referenced bill's col_ID at the moment of assignment.
    ''' </summary>
    Private _col_BillID As Integer
    ''' <summary>
    ''' OnSaving sets this on insert; otherwise it changes only through col_UserID.
    ''' </summary>
    Private _col_UserID As Nullable(Of Integer)
    Private _col_AccountNumberFee As String
    Private _col_AccountNumberInterest As String
    Private _col_BillReminderNumber As Nullable(Of Integer)
    Private _col_Comment As String
    Private _col_DueDate As Nullable(Of Date)
    Private _col_Fee As Nullable(Of Decimal)
    Private _col_InterestAmount As Nullable(Of Decimal)
    Private _col_InterestRate As Nullable(Of Decimal)
    Private _col_IsDebtCollectionSent As Nullable(Of Integer)
    Private _col_IsDebtCollectionWarning As Nullable(Of Integer)
    Private _col_IsFinished As Integer
    Private _col_IsPrinted As Integer
    Private _col_PrincipalAmount As Nullable(Of Decimal)
    Private _col_RDate As Date
    Private _col_DebtCollectionSent As Nullable(Of Date)
    ''' <summary>
    ''' Loaded or assigned reference to the parent bill; its HasLoadedOrAssignedValue flag decides
    ''' whether col_BillID may still be set directly.
    ''' </summary>
    Private _tbl_Bill As EntityRef(Of tbl_Bill)

    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' raise, so no object is built per edit; listeners learn that something is changing but not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the database key, which is 0 for an object not yet inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Runs the base handling first, then on Insert overwrites col_UserID with Security.User.UserId
    ''' through the property setter so change events fire; Update and Delete leave the stored user
    ''' as it is.
    ''' </summary>
    Public Overrides Sub OnSaving(ByVal pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)

        Select Case pChangeAction
            Case System.Data.Linq.ChangeAction.Insert
                col_UserID = Security.User.UserId
        End Select

    End Sub

    Public Sub New()
        MyBase.New()
        ' CType(Nothing, ...) yields the default EntityRef, which holds no bill and reports no
        ' loaded or assigned value, so col_BillID stays settable until a bill is loaded or
        ' assigned.
        Me._tbl_Bill = CType(Nothing, EntityRef(Of tbl_Bill))
    End Sub

    ''' <summary>
    ''' IDENTITY column: the database generates the value and AutoSync.OnInsert copies it back after
    ''' insert, so code normally does not set it.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' An equal value returns early, so no events fire and the tracker records no change.
            If (Me._col_ID = value) = False Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillID", DbType:="Int NOT NULL")>
    Public Property col_BillID() As Integer
        Get
            Return Me._col_BillID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_BillID = value) = False Then
                ' Once the tbl_Bill reference is loaded or assigned, changing the raw key would
                ' make it name a different bill than the reference, so the setter throws; change
                ' the bill through tbl_Bill instead. Assigning the current value fails the outer
                ' check and never throws.
                If Me._tbl_Bill.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_BillID = value
                Me.SendPropertyChanged("col_BillID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal, so setting Nothing over Nothing
            ' raises no events.
            If Me._col_UserID.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountNumberFee", DbType:="NVarChar(20)")>
    Public Property col_AccountNumberFee() As String
        Get
            Return Me._col_AccountNumberFee
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' count as different, so switching between them raises both events. The column holds
            ' at most 20 characters.
            If String.Equals(Me._col_AccountNumberFee, value) = False Then
                Me.SendPropertyChanging()
                Me._col_AccountNumberFee = value
                Me.SendPropertyChanged("col_AccountNumberFee")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountNumberInterest", DbType:="NVarChar(20)")>
    Public Property col_AccountNumberInterest() As String
        Get
            Return Me._col_AccountNumberInterest
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_AccountNumberInterest, value) = False Then
                Me.SendPropertyChanging()
                Me._col_AccountNumberInterest = value
                Me.SendPropertyChanged("col_AccountNumberInterest")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillReminderNumber", DbType:="Int")>
    Public Property col_BillReminderNumber() As Nullable(Of Integer)
        Get
            Return Me._col_BillReminderNumber
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._col_BillReminderNumber.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_BillReminderNumber = value
                Me.SendPropertyChanged("col_BillReminderNumber")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_Comment, value) = False Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DueDate", DbType:="DateTime")>
    Public Property col_DueDate() As Nullable(Of Date)
        Get
            Return Me._col_DueDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._col_DueDate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_DueDate = value
                Me.SendPropertyChanged("col_DueDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Fee", DbType:="Money")>
    Public Property col_Fee() As Nullable(Of Decimal)
        Get
            Return Me._col_Fee
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Me._col_Fee.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_Fee = value
                Me.SendPropertyChanged("col_Fee")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InterestAmount", DbType:="Money")>
    Public Property col_InterestAmount() As Nullable(Of Decimal)
        Get
            Return Me._col_InterestAmount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Me._col_InterestAmount.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_InterestAmount = value
                Me.SendPropertyChanged("col_InterestAmount")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,2) keeps two decimal places, unlike the Money columns, so a rate such as 7.125
    ''' loses its third decimal when stored.
    ''' </summary>
    <Column(Storage:="_col_InterestRate", DbType:="Decimal(18,2)")>
    Public Property col_InterestRate() As Nullable(Of Decimal)
        Get
            Return Me._col_InterestRate
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Me._col_InterestRate.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_InterestRate = value
                Me.SendPropertyChanged("col_InterestRate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDebtCollectionSent", DbType:="Int")>
    Public Property col_IsDebtCollectionSent() As Nullable(Of Integer)
        Get
            Return Me._col_IsDebtCollectionSent
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._col_IsDebtCollectionSent.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_IsDebtCollectionSent = value
                Me.SendPropertyChanged("col_IsDebtCollectionSent")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDebtCollectionWarning", DbType:="Int")>
    Public Property col_IsDebtCollectionWarning() As Nullable(Of Integer)
        Get
            Return Me._col_IsDebtCollectionWarning
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Me._col_IsDebtCollectionWarning.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_IsDebtCollectionWarning = value
                Me.SendPropertyChanged("col_IsDebtCollectionWarning")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL Int, so an unset value is saved as 0; col_IsPrinted below behaves the same way.
    ''' </summary>
    <Column(Storage:="_col_IsFinished", DbType:="Int NOT NULL")>
    Public Property col_IsFinished() As Integer
        Get
            Return Me._col_IsFinished
        End Get
        Set(ByVal value As Integer)
            If (Me._col_IsFinished = value) = False Then
                Me.SendPropertyChanging()
                Me._col_IsFinished = value
                Me.SendPropertyChanged("col_IsFinished")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsPrinted", DbType:="Int NOT NULL")>
    Public Property col_IsPrinted() As Integer
        Get
            Return Me._col_IsPrinted
        End Get
        Set(ByVal value As Integer)
            If (Me._col_IsPrinted = value) = False Then
                Me.SendPropertyChanging()
                Me._col_IsPrinted = value
                Me.SendPropertyChanged("col_IsPrinted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PrincipalAmount", DbType:="Money")>
    Public Property col_PrincipalAmount() As Nullable(Of Decimal)
        Get
            Return Me._col_PrincipalAmount
        End Get
        Set(ByVal value As Nullable(Of Decimal))
            If Me._col_PrincipalAmount.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_PrincipalAmount = value
                Me.SendPropertyChanged("col_PrincipalAmount")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If (Me._col_RDate = value) = False Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DebtCollectionSent", DbType:="DateTime")>
    Public Property col_DebtCollectionSent() As Nullable(Of Date)
        Get
            Return Me._col_DebtCollectionSent
        End Get
        Set(ByVal value As Nullable(Of Date))
            If Me._col_DebtCollectionSent.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_DebtCollectionSent = value
                Me.SendPropertyChanged("col_DebtCollectionSent")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Bill_tbl_BillReminder", Storage:="_tbl_Bill", ThisKey:="col_BillID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Bill() As tbl_Bill
        Get
            Return Me._tbl_Bill.Entity
        End Get
        Set(ByVal value As tbl_Bill)
            Dim previousValue As tbl_Bill = Me._tbl_Bill.Entity
            ' Proceeds when the bill differs or when the reference has never been loaded or
            ' assigned, so even a first assignment of Nothing marks the reference as assigned and
            ' locks col_BillID.
            If (Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Bill.HasLoadedOrAssignedValue = False) Then
                Me.SendPropertyChanging()
                If (previousValue Is Nothing) = False Then
                    ' The reference is cleared before this reminder is removed from the old bill's
                    ' collection; if that removal leads back into this setter, it finds no
                    ' previous bill and an assigned reference, and returns without doing anything.
                    Me._tbl_Bill.Entity = Nothing
                    previousValue.tbl_BillReminders.Remove(Me)
                End If
                Me._tbl_Bill.Entity = value
                If (value Is Nothing) = False Then
                    ' Adding to the new bill's collection keeps both sides in agreement. The key
                    ' is then copied into the backing field directly, because the col_BillID
                    ' setter would throw now that the reference is assigned. A bill not yet
                    ' inserted gives 0 here.
                    value.tbl_BillReminders.Add(Me)
                    Me._col_BillID = value.col_ID
                Else
                    ' With no bill the key becomes 0 rather than null, since the field is a plain
                    ' Integer.
                    Me._col_BillID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Bill")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Raises PropertyChanging with the shared empty-name args, only when a handler is attached;
    ''' every setter calls it before writing its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Me.PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanged with the given property name after a field has been written; a new
    ''' args object is built per call because the name differs from call to call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Me.PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
