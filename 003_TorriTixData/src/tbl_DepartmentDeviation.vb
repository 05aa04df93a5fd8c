' Maps one row of dbo.tbl_DepartmentDeviations to an object that LINQ to SQL can track, insert and
' update. Each column sits in a private field behind a property. The setter compares the new value
' with the stored one and, only when they differ, raises PropertyChanging before the write and
' PropertyChanged after it. The department and account-client links are each held twice, as a
' foreign-key integer and as an EntityRef. The association setters keep the two in step and also
' add this row to, or remove it from, the parent's tbl_DepartmentDeviations collection. Once a
' reference is loaded or assigned, its key can only change through the association property.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Security
Imports System.Workflow.Activities.Rules

<Table([Name]:="dbo.tbl_DepartmentDeviations")> _
Public Class tbl_DepartmentDeviation
    Inherits Torritix.Data.EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Number As String

    Private _col_DepartmentID As Integer

    Private _col_AccountClientID As Integer

    Private _col_ExportDefinitionID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Reference to the owning account client, kept consistent with _col_AccountClientID by the
    ''' tbl_AccountClient setter.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Private _tbl_Department As EntityRef(Of tbl_Department)

    ''' <summary>
    ''' Returns the database identity. For a row not yet inserted this is still 0, until AutoSync
    ''' reads the generated value back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so assigning Nothing leaves each reference empty with
        ' HasLoadedOrAssignedValue false. The key setters accept changes until a reference is
        ' loaded or assigned.
        Me._tbl_AccountClient = Nothing
        Me._tbl_Department = Nothing
    End Sub

    ''' <summary>
    ''' IDENTITY column: the database generates the value and AutoSync.OnInsert copies it back into
    ''' _col_ID after the insert.
    ''' </summary>
    <Column([Storage]:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = false) Then 
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal, so writing Nothing over Nothing
            ' raises no events.
            If (Me._col_UserID.Equals(value) = false) Then 
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_Number", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_Number() As String
        Get
            Return Me._col_Number
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so a
            ' change of letter case alone counts as a change.
            If (String.Equals(Me._col_Number, value) = false) Then 
                Me.SendPropertyChanging
                Me._col_Number = value
                Me.SendPropertyChanged("col_Number")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_DepartmentID = value) = false) Then 
                ' After the department reference is loaded or assigned, a new raw key would point
                ' at a different row than the reference, so this throws
                ' ForeignKeyReferenceAlreadyHasValueException. Change the department through
                ' tbl_Department instead.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountClientID = value) = false) Then 
                ' Same guard as col_DepartmentID, applied to the account-client reference.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column([Storage]:="_col_ExportDefinitionID", DbType:="Int")> _
    Public Property col_ExportDefinitionID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ExportDefinitionID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_ExportDefinitionID.Equals(value) = false) Then 
                Me.SendPropertyChanging
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DeleteOnNull means that setting this reference to Nothing marks the row for deletion at
    ''' SubmitChanges, rather than saving it without a client.
    ''' </summary>
    <Association(Name:="tbl_AccountClient_tbl_DepartmentDeviation", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(ByVal value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' The second test lets the first assignment run even when both sides are Nothing, so
            ' setting an unloaded reference to Nothing still writes key 0. If the collection's Add
            ' or Remove calls back into this setter, the equality test stops the repeat.
            If (Object.Equals(previousValue, value) = false) OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false) Then 
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then 
                    ' The reference is cleared before Remove, so a call back into this setter from
                    ' the collection finds no previous client to detach a second time.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_DepartmentDeviations.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then 
                    value.tbl_DepartmentDeviations.Add(Me)
                    ' Example: assigning a client whose col_ID is 12 writes 12 straight into the
                    ' field. This bypasses the col_AccountClientID setter and its guard, so no
                    ' change event names the key column.
                    Me._col_AccountClientID = value.col_ID
                Else
                    ' With no client attached the key falls back to 0.
                    Me._col_AccountClientID = 0
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Department_tbl_DepartmentDeviation", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' Same flow as tbl_AccountClient: detach from the old department, attach to the new
            ' one, then copy its col_ID into _col_DepartmentID, or 0 for Nothing.
            If (Object.Equals(previousValue, value) = false) OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false) Then 
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then 
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_DepartmentDeviations.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then 
                    value.tbl_DepartmentDeviations.Add(Me)
                    Me._col_DepartmentID = value.col_ID
                Else
                    Me._col_DepartmentID = 0
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before every field write, so a listener such as a change tracker still sees the old
    ''' value. The event carries the shared, empty-named argument rather than the property name.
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
    ''' A single instance shared by all rows, so raising PropertyChanging allocates nothing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
End Class
