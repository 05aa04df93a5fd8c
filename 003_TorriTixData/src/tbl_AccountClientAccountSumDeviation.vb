' Maps one row of dbo.tbl_AccountClientAccountSumDeviation for LINQ to SQL, linking an account
' client, two accounts and an export definition, plus a per-department flag. Scalar setters ignore
' unchanged values and otherwise bracket the write with PropertyChanging and PropertyChanged for
' the DataContext's change tracking. Four foreign keys each have a matching reference property:
' col_AccountID with tbl_Account, col_AccountSumID with tbl_Account1, col_AccountClientID with
' tbl_AccountClient and col_ExportDefinitionID with tbl_ExportDefinition. Assigning a reference
' moves this row between the parents' collections and copies the parent's col_ID into the key.
' After that, the raw key setter throws on any change.
Imports System.Data.Linq.Mapping
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AccountClientAccountSumDeviation")> _
Public Class tbl_AccountClientAccountSumDeviation
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared, nameless instance suffices because PropertyChanging only announces that some
    ''' value is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AccountClientID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_AccountID As Integer

    Private _col_AccountSumID As Integer

    Private _col_ExportDefinitionID As Integer

    Private _col_SummaryPerDepartment As Boolean

    ''' <summary>
    ''' Two references to tbl_Account: _tbl_Account follows col_AccountID and _tbl_Account1 follows
    ''' col_AccountSumID, each backed by its own collection on the account side.
    ''' </summary>
    Private _tbl_Account As System.Data.Linq.EntityRef(Of tbl_Account)

    Private _tbl_Account1 As System.Data.Linq.EntityRef(Of tbl_Account)

    Private _tbl_AccountClient As System.Data.Linq.EntityRef(Of tbl_AccountClient)

    Private _tbl_ExportDefinition As System.Data.Linq.EntityRef(Of tbl_ExportDefinition)

    ''' <summary>
    ''' Returns the identity column, 0 on an unsaved row until the insert writes the generated value
    ''' back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Resetting all four EntityRef structures leaves every parent unloaded and unassigned, so each
    ''' key setter accepts direct values until its reference is loaded or set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_Account = Nothing
        _tbl_Account1 = Nothing
        _tbl_AccountClient = Nothing
        _tbl_ExportDefinition = Nothing
    End Sub

    ''' <summary>
    ''' Database-generated primary key; AutoSync.OnInsert refreshes _col_ID from the database after
    ''' insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Equal values return early, so reassigning the same ID raises no events and does not
            ' mark the row changed.
            If ((Me._col_ID <> value) _
                        = True) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID <> value) _
                        = True) Then
                ' A loaded or assigned tbl_AccountClient would disagree with a new key, so the
                ' change throws; assign the reference instead.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals counts Nothing and Nothing as equal, so only a real change such as
            ' Nothing to 4 notifies.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountID", DbType:="Int NOT NULL")> _
    Public Property col_AccountID() As Integer
        Get
            Return Me._col_AccountID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountID <> value) _
                        = True) Then
                ' Guarded by _tbl_Account: once that account is loaded or assigned, col_AccountID
                ' changes only through tbl_Account.
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_AccountID = value
                Me.SendPropertyChanged("col_AccountID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountSumID", DbType:="Int NOT NULL")> _
    Public Property col_AccountSumID() As Integer
        Get
            Return Me._col_AccountSumID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountSumID <> value) _
                        = True) Then
                ' col_AccountSumID is guarded by _tbl_Account1, not _tbl_Account, so loading one
                ' account reference does not lock the other key.
                If Me._tbl_Account1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_AccountSumID = value
                Me.SendPropertyChanged("col_AccountSumID")
            End If

        End Set
    End Property

    ''' <summary>
    ''' A plain Integer key, so a row detached from its export definition carries 0 rather than
    ''' Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportDefinitionID", DbType:="Int NOT NULL")> _
    Public Property col_ExportDefinitionID() As Integer
        Get
            Return Me._col_ExportDefinitionID
        End Get
        Set(value As Integer)
            If ((Me._col_ExportDefinitionID <> value) _
                        = True) Then
                ' Throws once tbl_ExportDefinition is loaded or assigned, keeping the key and the
                ' reference in agreement.
                If Me._tbl_ExportDefinition.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SummaryPerDepartment", DbType:="Bit NOT NULL")> _
    Public Property col_SummaryPerDepartment() As Boolean
        Get
            Return Me._col_SummaryPerDepartment
        End Get
        Set(value As Boolean)
            ' Boolean comparison: setting True over True raises nothing.
            If ((Me._col_SummaryPerDepartment <> value) _
                        = True) Then
                Me.SendPropertyChanging()
                Me._col_SummaryPerDepartment = value
                Me.SendPropertyChanged("col_SummaryPerDepartment")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_Account", ThisKey:="col_AccountID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account() As tbl_Account
        Get
            Return Me._tbl_Account.Entity
        End Get
        Set(value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity

            ' The HasLoadedOrAssignedValue test lets the first assignment through even if it
            ' matches the current Entity, which marks the reference as assigned and locks
            ' col_AccountID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                ' Entity is cleared before Remove so a call back into this setter during removal
                ' sees no previous parent and stops at the guard.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_AccountClientAccountSumDeviations.Remove(Me)
                End If

                Me._tbl_Account.Entity = value

                ' Joining the new account's collection and copying its col_ID keeps both ends
                ' consistent; an account with col_ID 12 sets _col_AccountID to 12 without passing
                ' the key setter's guard.
                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountSumDeviations.Add(Me)
                    Me._col_AccountID = value.col_ID
                Else
                    Me._col_AccountID = 0
                End If

                Me.SendPropertyChanged("tbl_Account")
            End If

        End Set
    End Property

    ''' <summary>
    ''' Second association to tbl_Account, listed in tbl_AccountClientAccountSumDeviations1 on the
    ''' account, so the same account can fill both roles without the two collections mixing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountSumDeviation1", Storage:="_tbl_Account1", ThisKey:="col_AccountSumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account1() As tbl_Account
        Get
            Return Me._tbl_Account1.Entity
        End Get
        Set(value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account1.Entity

            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Account1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                If (previousValue IsNot Nothing) Then
                    Me._tbl_Account1.Entity = Nothing
                    previousValue.tbl_AccountClientAccountSumDeviations1.Remove(Me)
                End If

                Me._tbl_Account1.Entity = value

                ' Assigning an account with col_ID 7 here writes 7 into _col_AccountSumID; Nothing
                ' writes 0.
                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountSumDeviations1.Add(Me)
                    Me._col_AccountSumID = value.col_ID
                Else
                    Me._col_AccountSumID = 0
                End If

                Me.SendPropertyChanged("tbl_Account1")
            End If

        End Set
    End Property

    ''' <summary>
    ''' No DeleteOnNull on this association: setting tbl_AccountClient to Nothing only sets
    ''' col_AccountClientID to 0, and the mapping does not schedule the row for deletion.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity

            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                If (previousValue IsNot Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_AccountClientAccountSumDeviations.Remove(Me)
                End If

                Me._tbl_AccountClient.Entity = value

                ' Joining the client's collection and copying its col_ID keeps col_AccountClientID
                ' in step with the reference.
                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountSumDeviations.Add(Me)
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = 0
                End If

                Me.SendPropertyChanged("tbl_AccountClient")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExportDefinition_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_ExportDefinition", ThisKey:="col_ExportDefinitionID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_ExportDefinition() As tbl_ExportDefinition
        Get
            Return Me._tbl_ExportDefinition.Entity
        End Get
        Set(value As tbl_ExportDefinition)
            Dim previousValue As tbl_ExportDefinition = Me._tbl_ExportDefinition.Entity

            ' Same move as the other references: leave the old export definition's collection,
            ' join the new one's, then sync col_ExportDefinitionID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ExportDefinition.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                If (previousValue IsNot Nothing) Then
                    Me._tbl_ExportDefinition.Entity = Nothing
                    previousValue.tbl_AccountClientAccountSumDeviations.Remove(Me)
                End If

                Me._tbl_ExportDefinition.Entity = value

                ' With Nothing the key becomes 0, since the Integer field cannot hold Nothing.
                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountSumDeviations.Add(Me)
                    Me._col_ExportDefinitionID = value.col_ID
                Else
                    Me._col_ExportDefinitionID = 0
                End If

                Me.SendPropertyChanged("tbl_ExportDefinition")
            End If

        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Tests the hidden PropertyChangingEvent field for subscribers before raising the shared
        ' nameless args.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' Each call allocates args naming the changed property so listeners can tell which column
        ' or reference changed.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
