' Maps one row of dbo.tbl_AccountClientAccountDeviations for LINQ to SQL. Each column setter
' ignores unchanged values; otherwise it raises PropertyChanging, stores the field and raises
' PropertyChanged, so a DataContext can track the edit. Two foreign keys, col_AccountID and
' col_AccountClientID, are mirrored by the tbl_Account and tbl_AccountClient references. Assigning
' a reference moves this row between the parents' tbl_AccountClientAccountDeviations collections
' and copies the parent's col_ID into the key field. Once a reference is loaded or assigned, the
' raw key setter refuses changes, so keys must then be changed through the reference. GetID
' exposes the identity value to EntityBase callers.
Imports System.Data.Linq.Mapping
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AccountClientAccountDeviations")> _
Public Class tbl_AccountClientAccountDeviation
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared and without a property name because PropertyChanging only has to signal that some
    ''' column is about to change; one instance serves every row of this type.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AccountClientID As Integer

    Private _col_AccountID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Description As String

    Private _col_Name As String

    Private _col_Number As String

    Private _col_DepartmentID As System.Nullable(Of Integer)

    Private _col_ExportDefinitionID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Deferred parent references; whether each has been loaded or assigned decides if the matching
    ''' key property may still be set directly.
    ''' </summary>
    Private _tbl_Account As System.Data.Linq.EntityRef(Of tbl_Account)

    Private _tbl_AccountClient As System.Data.Linq.EntityRef(Of tbl_AccountClient)

    ''' <summary>
    ''' Returns the database identity, which keeps the Integer default of 0 on a new row until an
    ''' insert writes the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Resetting the EntityRef structures leaves both parents unloaded and unassigned, so the key
    ''' setters accept values until a reference is loaded or set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_Account = Nothing
        _tbl_AccountClient = Nothing
    End Sub

    ''' <summary>
    ''' Database-generated primary key; AutoSync.OnInsert copies the new identity into _col_ID after
    ''' the insert is submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Only differing values notify; setting 5 over 5 raises no events and leaves the row
            ' unmodified for the change tracker.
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
                ' If tbl_AccountClient is already loaded or assigned, changing only the key would
                ' leave the reference pointing at another row, so the change is rejected; assign
                ' tbl_AccountClient instead.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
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
                ' Same guard for tbl_Account: col_AccountID can change directly only while that
                ' reference is untouched.
                If Me._tbl_Account.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException
                End If

                Me.SendPropertyChanging()
                Me._col_AccountID = value
                Me.SendPropertyChanged("col_AccountID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 3 as
            ' different, so clearing an already empty UserID raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(MAX)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side: Nothing to Nothing is no
            ' change, while Nothing to an empty string counts as one.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50)")> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If

        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False states that the column requires a value; this setter itself still stores
    ''' Nothing.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Number", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Number() As String
        Get
            Return Me._col_Number
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Number, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportDefinitionID", DbType:="Int")> _
    Public Property col_ExportDefinitionID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ExportDefinitionID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_ExportDefinitionID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Account_tbl_AccountClientAccountDeviation", Storage:="_tbl_Account", ThisKey:="col_AccountID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Account() As tbl_Account
        Get
            Return Me._tbl_Account.Entity
        End Get
        Set(value As tbl_Account)
            Dim previousValue As tbl_Account = Me._tbl_Account.Entity

            ' The second test lets the first assignment proceed even when value equals the current
            ' Entity, for example Nothing on a fresh row, which marks the reference as assigned
            ' and from then on locks col_AccountID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Account.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                ' Clearing Entity before Remove means any call back into this setter during
                ' removal finds no previous parent, and the now-assigned reference stops at the
                ' guard instead of looping.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Account.Entity = Nothing
                    previousValue.tbl_AccountClientAccountDeviations.Remove(Me)
                End If

                Me._tbl_Account.Entity = value

                ' Adding to the new parent's collection and copying its key keeps both sides in
                ' step; assigning an account whose col_ID is 12 writes 12 straight into
                ' _col_AccountID, bypassing the col_AccountID guard.
                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountDeviations.Add(Me)
                    Me._col_AccountID = value.col_ID
                Else
                    ' With no parent the key falls back to 0.
                    Me._col_AccountID = 0
                End If

                Me.SendPropertyChanged("tbl_Account")
            End If

        End Set
    End Property

    ''' <summary>
    ''' DeleteOnNull makes the DataContext delete this row on submit once tbl_AccountClient is set
    ''' to Nothing; DeleteRule records the cascade for schema generation.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AccountClient_tbl_AccountClientAccountDeviation", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True, DeleteRule:="CASCADE", DeleteOnNull:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity

            ' Same sequence as tbl_Account, moving the row between tbl_AccountClient collections
            ' and syncing col_AccountClientID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()

                If (previousValue IsNot Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_AccountClientAccountDeviations.Remove(Me)
                End If

                Me._tbl_AccountClient.Entity = value

                If (value IsNot Nothing) Then
                    value.tbl_AccountClientAccountDeviations.Add(Me)
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = 0
                End If

                Me.SendPropertyChanged("tbl_AccountClient")
            End If

        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field of the event, so this tests for
        ' subscribers before raising.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' A new args object carries the property name so listeners can tell which column or
        ' reference changed.
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub
End Class
