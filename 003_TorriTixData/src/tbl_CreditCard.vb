' Maps one row of dbo.tbl_CreditCard to a LINQ to SQL entity. Its column properties raise
' PropertyChanging before and PropertyChanged after each actual change, so the change tracker can
' detect edits. The row is the parent side of a one-to-many link: tbl_BillSubs holds the
' tbl_BillSub rows whose col_CardID equals this row's col_ID. The EntitySet built in the
' constructor calls attach_tbl_BillSubs when a bill row is added and detach_tbl_BillSubs when one
' is removed. Those callbacks set the child's tbl_CreditCard reference so both sides agree.
' col_UserID is a plain nullable column with no association behind it.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel
<Table(Name:="dbo.tbl_CreditCard")>
Public Class tbl_CreditCard
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' The same argument object, with an empty property name, is reused for every PropertyChanging
    ''' event of every card.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)


    ''' <summary>
    ''' Returns the identity key, which is 0 for a new card until the insert writes back the
    ''' generated value.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

#Region "Properties"

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_CardName As String

    Private _col_DebAccountNo As Global.System.Nullable(Of Integer)

    Private _col_DebAccount As Global.System.Nullable(Of Integer)

    Private _col_IsDefaultCard As Integer

    Private _col_IsCreditCard As Integer

    Private _col_Ledger As String

    Private _col_LedgerNo As Global.System.Nullable(Of Integer)

    Private _col_PayterminalCode As String

    ''' <summary>
    ''' This collection of child bill rows is created once in the constructor. The property setter
    ''' only copies rows into it and never swaps the reference.
    ''' </summary>
    Private _tbl_BillSubs As EntitySet(Of tbl_BillSub)

    Public Sub New()
        MyBase.New()
        ' Passing the two callbacks makes the set run them whenever a row is added or removed,
        ' which is how each child's back reference is kept in step.
        Me._tbl_BillSubs = New EntitySet(Of tbl_BillSub)(AddressOf Me.attach_tbl_BillSubs, AddressOf Me.detach_tbl_BillSubs)
    End Sub

    ''' <summary>
    ''' AutoSync.OnInsert copies the database-generated identity back after the insert. The
    ''' tbl_BillSubs association matches children on this value through col_CardID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            ' With Nullable Equals, setting Nothing over Nothing, or the same number again, raises
            ' no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CardName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_CardName() As String
        Get
            Return Me._col_CardName
        End Get
        Set(value As String)
            ' The shared String.Equals works with Nothing on either side without throwing. It
            ' compares case-sensitively, so changing "a" to "A" is announced as a change.
            If (String.Equals(Me._col_CardName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CardName = value
                Me.SendPropertyChanged("col_CardName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DebAccountNo", DbType:="Int")>
    Public Property col_DebAccountNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_DebAccountNo
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            If (Me._col_DebAccountNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DebAccountNo = value
                Me.SendPropertyChanged("col_DebAccountNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DebAccount", DbType:="Int")>
    Public Property col_DebAccount() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_DebAccount
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            If (Me._col_DebAccount.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DebAccount = value
                Me.SendPropertyChanged("col_DebAccount")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefaultCard", DbType:="Int NOT NULL")>
    Public Property col_IsDefaultCard() As Integer
        Get
            Return Me._col_IsDefaultCard
        End Get
        Set(value As Integer)
            ' An Integer comparison; only a different value is written and announced.
            If ((Me._col_IsDefaultCard = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDefaultCard = value
                Me.SendPropertyChanged("col_IsDefaultCard")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsCreditCard", DbType:="Int NOT NULL")>
    Public Property col_IsCreditCard() As Integer
        Get
            Return Me._col_IsCreditCard
        End Get
        Set(value As Integer)
            If ((Me._col_IsCreditCard = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCreditCard = value
                Me.SendPropertyChanged("col_IsCreditCard")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Ledger", DbType:="NVarChar(50)")>
    Public Property col_Ledger() As String
        Get
            Return Me._col_Ledger
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Ledger, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Ledger = value
                Me.SendPropertyChanged("col_Ledger")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LedgerNo", DbType:="Int")>
    Public Property col_LedgerNo() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_LedgerNo
        End Get
        Set(value As Global.System.Nullable(Of Integer))
            If (Me._col_LedgerNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LedgerNo = value
                Me.SendPropertyChanged("col_LedgerNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PayterminalCode", DbType:="NVarChar(10)")>
    Public Property col_PayterminalCode() As String
        Get
            Return Me._col_PayterminalCode
        End Get
        Set(value As String)
            If (String.Equals(Me._col_PayterminalCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PayterminalCode = value
                Me.SendPropertyChanged("col_PayterminalCode")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Without IsForeignKey this is the parent end of the link; the key is held on the child side
    ''' in tbl_BillSub.col_CardID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CreditCard_tbl_BillSub", Storage:="_tbl_BillSubs", ThisKey:="col_ID", OtherKey:="col_CardID")>
    Public Property tbl_BillSubs() As EntitySet(Of tbl_BillSub)
        Get
            Return Me._tbl_BillSubs
        End Get
        Set(value As EntitySet(Of tbl_BillSub))
            ' Assign copies the given rows into the existing set instead of replacing the
            ' reference, so the attach and detach callbacks still run for rows that enter or leave
            ' it.
            Me._tbl_BillSubs.Assign(value)
        End Set
    End Property

#End Region 'Properties

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises only when a handler is attached, using the shared empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds a fresh argument object that names the changed property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


    ''' <summary>
    ''' Raises PropertyChanging on this card so the tracker notes that its child set is changing,
    ''' then points the added child back at this card.
    ''' </summary>
    Private Sub attach_tbl_BillSubs(entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_CreditCard = Me
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this card, then sets the removed child's reference to Nothing, so
    ''' the child no longer points at this card from its side either.
    ''' </summary>
    Private Sub detach_tbl_BillSubs(entity As tbl_BillSub)
        Me.SendPropertyChanging()
        entity.tbl_CreditCard = Nothing
    End Sub


End Class
