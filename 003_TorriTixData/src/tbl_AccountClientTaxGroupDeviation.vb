' Maps one row of dbo.tbl_AccountClientTaxGroupDeviations for LINQ to SQL: a per-account-client
' deviation for a tax group, with its own name, number and description. The row has a
' database-generated identity key, two required foreign keys with EntityRef associations, and
' three nullable integer columns with no association here. Scalar setters raise PropertyChanging,
' store the value, then raise PropertyChanged. A key setter throws once its matching reference has
' been loaded or assigned. The association setters replace only the reference itself.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_AccountClientTaxGroupDeviations")>
Public Class tbl_AccountClientTaxGroupDeviation
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One instance shared by every PropertyChanging event, as its empty name never varies.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AccountClientID As Integer

    Private _col_TaxGroupID As Integer

    Private _col_UserID As Nullable(Of Integer)

    Private _col_Description As String

    Private _col_Name As String

    Private _col_Number As String

    Private _col_DepartmentID As Nullable(Of Integer)

    Private _col_ExportDefinitionID As Nullable(Of Integer)

    Private _tbl_TaxGroup As EntityRef(Of tbl_TaxGroup)

    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        Me._tbl_TaxGroup = New EntityRef(Of tbl_TaxGroup)()
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
    End Sub

    ''' <summary>
    ''' IsDbGenerated leaves the value to the IDENTITY column on insert, and AutoSync.OnInsert reads
    ''' the generated number back into _col_ID once the row is inserted. Until then, GetID returns 0
    ''' for a new object, unless col_ID was set directly.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID = value) = False) Then
                ' Once tbl_AccountClient has been loaded or assigned, changing the raw key throws
                ' ForeignKeyReferenceAlreadyHasValueException; the same check guards
                ' col_TaxGroupID against tbl_TaxGroup.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TaxGroupID", DbType:="Int NOT NULL")> _
    Public Property col_TaxGroupID() As Integer
        Get
            Return Me._col_TaxGroupID
        End Get
        Set(value As Integer)
            If ((Me._col_TaxGroupID = value) = False) Then
                If Me._tbl_TaxGroup.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_TaxGroupID = value
                Me.SendPropertyChanged("col_TaxGroupID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against a number as
            ' different. So clearing an already empty UserID raises no events, while going from
            ' Nothing to 5 does.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally. A
            ' change in letter case alone therefore still raises both events.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(50)")> _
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
    ''' CanBeNull False and NOT NULL make Number the only required text column; Name and Description
    ''' may be Nothing.
    ''' </summary>
    <Column(Storage:="_col_Number", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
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

    <Column(Storage:="_col_DepartmentID", DbType:="Int")> _
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportDefinitionID", DbType:="Int")> _
    Public Property col_ExportDefinitionID() As Nullable(Of Integer)
        Get
            Return Me._col_ExportDefinitionID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_ExportDefinitionID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_TaxGroup_tbl_AccountClientTaxGroupDeviation", Storage:="_tbl_TaxGroup", ThisKey:="col_TaxGroupID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_TaxGroup() As tbl_TaxGroup
        Get
            Return Me._tbl_TaxGroup.Entity
        End Get
        Set(value As tbl_TaxGroup)
            ' Only the EntityRef is replaced: col_TaxGroupID keeps whatever value it had, and
            ' nothing on the tax group side is updated by this setter.
            If (Object.Equals(Me._tbl_TaxGroup.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._tbl_TaxGroup.Entity = value
                Me.SendPropertyChanged("tbl_TaxGroup")
            End If
        End Set
    End Property

    ''' <summary>
    ''' In LINQ to SQL, DeleteOnNull means that setting this reference to Nothing and submitting
    ''' deletes the deviation rather than saving it without a client. DeleteRule records a cascading
    ''' delete on the foreign key.
    ''' </summary>
    <Association(Name:="tbl_AccountClient_tbl_AccountClientTaxGroupDeviation", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            ' As with tbl_TaxGroup, only the reference changes here; col_AccountClientID is not
            ' copied from the new client.
            If (Object.Equals(Me._tbl_AccountClient.Entity, value) = False) Then
                Me.SendPropertyChanging()
                Me._tbl_AccountClient.Entity = value
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips raising when no handler is attached, otherwise announces the coming change with the
    ''' shared empty-named args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Sent after the store with the specific property name, so handlers can tell which column
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
