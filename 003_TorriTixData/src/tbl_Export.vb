' Maps one row of the dbo.tbl_Export table for LINQ to SQL: an export run with its definition,
' user, date, XML details and data, cancel and send status, file bytes and sync flag. Each column
' setter stores a new value only when it differs from the current one, raising PropertyChanging
' before the write and PropertyChanged after it, so tracking code that listens sees every real
' edit. The two parent links (account client and export definition) keep the object reference, the
' matching ID column and the parent's tbl_Exports collection in step. The child tbl_ExportSub set
' calls attach and detach callbacks that set or clear each child's back reference to this row.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Xml.Linq


<Table(Name:="dbo.tbl_Export")> _
Public Class tbl_Export
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging raise,
    ''' so no new args object is made per edit, and listeners are told only that the entity is about
    ''' to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the identity key, which stays at the Integer default of 0 until the row is inserted
    ''' and the generated value is copied back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Private _col_ID As Integer

    Private _col_ExportDefinitionID As Integer

    Private _col_Name As String

    Private _col_UserID As Integer

    Private _col_ExportDate As Date

    Private _col_Details As XElement

    Private _col_ExportedData As XElement

    Private _col_IsCanceled As Global.System.Nullable(Of Boolean)

    Private _col_CancelDate As Global.System.Nullable(Of Date)

    Private _col_CanceledByUserID As Global.System.Nullable(Of Integer)

    Private _col_AccountClientID As Integer

    Private _col_IsSent As Global.System.Nullable(Of Boolean)

    Private _col_SentDate As Global.System.Nullable(Of Date)

    Private _col_SentCode As String

    Private _col_ModeRunning As Integer

    Private _col_ExportedFile As Binary

    Private _col_IsSynced As Boolean

    ''' <summary>
    ''' Holds the child export-sub rows, joined where their col_ExportID equals this row's col_ID.
    ''' </summary>
    Private _tbl_ExportSubs As EntitySet(Of tbl_ExportSub)

    ''' <summary>
    ''' Holds the parent account client; its HasLoadedOrAssignedValue decides whether
    ''' col_AccountClientID may still be set directly.
    ''' </summary>
    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Private _tbl_ExportDefinition As EntityRef(Of tbl_ExportDefinition)

    Public Sub New()
        MyBase.New()
        ' The set gets the attach and detach callbacks so adding or removing a child also sets or
        ' clears that child's link back to this row.
        Me._tbl_ExportSubs = New EntitySet(Of tbl_ExportSub)(AddressOf Me.attach_tbl_ExportSubs, AddressOf Me.detach_tbl_ExportSubs)
        ' Both parent references start empty, with no entity loaded or assigned, so the ID setters
        ' are allowed until a parent object is set.
        Me._tbl_AccountClient = Nothing
        Me._tbl_ExportDefinition = Nothing
    End Sub

    ''' <summary>
    ''' The database generates this key, and AutoSync.OnInsert copies it back into the field after
    ''' the insert is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID

        End Get
        Set(ByVal value As Integer)
            ' Events fire only on a real change, so assigning the same value does not mark the
            ' entity as modified.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportDefinitionID", DbType:="Int NOT NULL")>
    Public Property col_ExportDefinitionID() As Integer
        Get
            Return Me._col_ExportDefinitionID

        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ExportDefinitionID = value) _
                        = False) Then
                ' Once a definition object is loaded or assigned, the raw ID is locked and
                ' changing it throws; change the link through the tbl_ExportDefinition property
                ' instead, which updates this ID too.
                If Me._tbl_ExportDefinition.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(50)")>
    Public Property col_Name() As String
        Get
            Return Me._col_Name

        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so going from Nothing to a
            ' value, or back, counts as a change.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID

        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportDate", DbType:="DateTime NOT NULL")>
    Public Property col_ExportDate() As Date
        Get
            Return Me._col_ExportDate

        End Get
        Set(ByVal value As Date)
            If ((Me._col_ExportDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportDate = value
                Me.SendPropertyChanged("col_ExportDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this XML column out of the optimistic concurrency check when the
    ''' row is updated.
    ''' </summary>
    <Column(Storage:="_col_Details", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Details() As XElement
        Get
            Return Me._col_Details

        End Get
        Set(ByVal value As XElement)
            ' XElement keeps the default reference equality, so assigning a new element with
            ' identical content raises events, while editing the stored element in place raises
            ' none.
            If (Object.Equals(Me._col_Details, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Details = value
                Me.SendPropertyChanged("col_Details")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportedData", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ExportedData() As XElement
        Get
            Return Me._col_ExportedData

        End Get
        Set(ByVal value As XElement)
            If (Object.Equals(Me._col_ExportedData, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportedData = value
                Me.SendPropertyChanged("col_ExportedData")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsCanceled", DbType:="Bit")>
    Public Property col_IsCanceled() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_IsCanceled

        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            ' Nullable.Equals treats two Nothing values as equal but Nothing and False as
            ' different, so clearing the flag to Nothing is tracked as a change.
            If (Me._col_IsCanceled.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCanceled = value
                Me.SendPropertyChanged("col_IsCanceled")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CancelDate", DbType:="DateTime")>
    Public Property col_CancelDate() As Global.System.Nullable(Of Date)
        Get
            Return Me._col_CancelDate

        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._col_CancelDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CancelDate = value
                Me.SendPropertyChanged("col_CancelDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CanceledByUserID", DbType:="Int")>
    Public Property col_CanceledByUserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_CanceledByUserID

        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_CanceledByUserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CanceledByUserID = value
                Me.SendPropertyChanged("col_CanceledByUserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID

        End Get
        Set(ByVal value As Integer)
            If ((Me._col_AccountClientID = value) _
                        = False) Then
                ' Same lock as for the definition ID: once a client object is attached, set
                ' tbl_AccountClient rather than this ID.
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSent", DbType:="Bit")>
    Public Property col_IsSent() As Global.System.Nullable(Of Boolean)
        Get
            Return Me._col_IsSent

        End Get
        Set(ByVal value As Global.System.Nullable(Of Boolean))
            If (Me._col_IsSent.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSent = value
                Me.SendPropertyChanged("col_IsSent")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SentDate", DbType:="DateTime")>
    Public Property col_SentDate() As Global.System.Nullable(Of Date)
        Get
            Return Me._col_SentDate

        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._col_SentDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentDate = value
                Me.SendPropertyChanged("col_SentDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An NVarChar(MAX) column, also left out of the concurrency check by UpdateCheck.Never.
    ''' </summary>
    <Column(Storage:="_col_SentCode", DbType:="NVarChar(MAX)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_SentCode() As String
        Get
            Return Me._col_SentCode

        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SentCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SentCode = value
                Me.SendPropertyChanged("col_SentCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModeRunning", DbType:="Int NOT NULL")>
    Public Property col_ModeRunning() As Integer
        Get
            Return Me._col_ModeRunning

        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ModeRunning = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ModeRunning = value
                Me.SendPropertyChanged("col_ModeRunning")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Image column holding the exported file's bytes; UpdateCheck.Never keeps it out of the
    ''' concurrency check.
    ''' </summary>
    <Column(Storage:="_col_ExportedFile", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ExportedFile() As Binary
        Get
            Return Me._col_ExportedFile

        End Get
        Set(ByVal value As Binary)
            If (Object.Equals(Me._col_ExportedFile, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportedFile = value
                Me.SendPropertyChanged("col_ExportedFile")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSynced", DbType:="Bit NOT NULL")>
    Public Property col_IsSynced() As Boolean
        Get
            Return Me._col_IsSynced

        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsSynced = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsSynced = value
                Me.SendPropertyChanged("col_IsSynced")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Assigning a collection here calls Assign, which fills the existing set instead of replacing
    ''' the object, so the callbacks wired in the constructor stay in place.
    ''' </summary>
    <Association(Name:="tbl_Export_tbl_ExportSub", Storage:="_tbl_ExportSubs", ThisKey:="col_ID", OtherKey:="col_ExportID")>
    Public Property tbl_ExportSubs() As EntitySet(Of tbl_ExportSub)
        Get
            Return Me._tbl_ExportSubs

        End Get
        Set(ByVal value As EntitySet(Of tbl_ExportSub))
            Me._tbl_ExportSubs.Assign(value)

        End Set
    End Property

    <Association(Name:="tbl_AccountClient_tbl_Export", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity

        End Get
        Set(ByVal value As tbl_AccountClient)
            ' The old parent is captured before anything changes so this row can be removed from
            ' that parent's tbl_Exports collection.
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' The update also runs when the reference has never been loaded or assigned, even if
            ' the value matches, so a first assignment still marks the link as set.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared first, then the row leaves the old client's collection,
                ' so neither side still points at the other.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_Exports.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Exports.Add(Me)
                    ' Example: assigning a client whose col_ID is 7 adds this row to that client's
                    ' tbl_Exports and sets col_AccountClientID to 7; assigning Nothing sets the ID
                    ' to 0.
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = 0
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ExportDefinition_tbl_Export", Storage:="_tbl_ExportDefinition", ThisKey:="col_ExportDefinitionID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ExportDefinition() As tbl_ExportDefinition
        Get
            Return Me._tbl_ExportDefinition.Entity

        End Get
        Set(ByVal value As tbl_ExportDefinition)
            ' Same steps as the client setter, applied to the export definition and
            ' col_ExportDefinitionID.
            Dim previousValue As tbl_ExportDefinition = Me._tbl_ExportDefinition.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ExportDefinition.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ExportDefinition.Entity = Nothing
                    previousValue.tbl_Exports.Remove(Me)
                End If
                Me._tbl_ExportDefinition.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Exports.Add(Me)
                    ' The definition's col_ID is copied straight into the field, bypassing the
                    ' col_ExportDefinitionID setter and its lock, which would throw now that the
                    ' reference has a value.
                    Me._col_ExportDefinitionID = value.col_ID
                Else
                    Me._col_ExportDefinitionID = 0
                End If
                Me.SendPropertyChanged("tbl_ExportDefinition")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when something has subscribed, and always with the shared empty-name args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If

    End Sub

    ''' <summary>
    ''' A new args object is built each time, since it carries the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    ''' <summary>
    ''' Called when a sub row is added to tbl_ExportSubs: this parent reports a pending change, then
    ''' the child's back reference is pointed here.
    ''' </summary>
    Private Sub attach_tbl_ExportSubs(ByVal entity As tbl_ExportSub)
        Me.SendPropertyChanging()
        entity.tbl_Export = Me
    End Sub

    ''' <summary>
    ''' Called when a sub row is removed from the set: the child's back reference is cleared after
    ''' this parent reports a pending change.
    ''' </summary>
    Private Sub detach_tbl_ExportSubs(ByVal entity As tbl_ExportSub)
        Me.SendPropertyChanging()
        entity.tbl_Export = Nothing
    End Sub
End Class
