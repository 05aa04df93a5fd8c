' Maps one row of dbo.tbl_AccountClientAutomatedExportSettings to a LINQ to SQL entity: an XML
' settings document keyed by the pair of an account client and an export definition. Each setter
' runs in the same order. It compares, raises PropertyChanging, stores the value, then raises
' PropertyChanged, so the change tracker hears of an edit before it happens. The key columns and
' the association properties share state: assigning an entity copies its col_ID into the key
' field, and once a reference is loaded or assigned, direct key edits throw.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_AccountClientAutomatedExportSettings")>
Partial Public Class tbl_AccountClientAutomatedExportSetting
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance serves every PropertyChanging call, because the name it carries is
    ''' always empty and nothing in it varies.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_AccountClientID As Integer

    Private _col_ExportDefinitionID As Integer

    Private _col_Settings As XElement

    Private _tbl_AccountClient As EntityRef(Of tbl_AccountClient)

    Private _tbl_ExportDefinition As EntityRef(Of tbl_ExportDefinition)

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        Me._tbl_AccountClient = New EntityRef(Of tbl_AccountClient)()
        Me._tbl_ExportDefinition = New EntityRef(Of tbl_ExportDefinition)()
    End Sub

    ''' <summary>
    ''' One half of the composite primary key. Once tbl_AccountClient is loaded or assigned, a
    ''' different value throws ForeignKeyReferenceAlreadyHasValueException, so the key can then
    ''' change only by assigning another account client. Writing the current value does nothing and
    ''' never throws.
    ''' </summary>
    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            If ((Me._col_AccountClientID = value) = False) Then
                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AccountClientID = value
                Me.SendPropertyChanged("col_AccountClientID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportDefinitionID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_ExportDefinitionID() As Integer
        Get
            Return Me._col_ExportDefinitionID
        End Get
        Set(value As Integer)
            If ((Me._col_ExportDefinitionID = value) = False) Then
                If Me._tbl_ExportDefinition.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ExportDefinitionID = value
                Me.SendPropertyChanged("col_ExportDefinitionID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never keeps this XML column out of the concurrency check on updates. XElement
    ''' does not override Equals, so Object.Equals compares references: a new element with identical
    ''' content still counts as a change.
    ''' </summary>
    <Column(Storage:="_col_Settings", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Settings() As XElement
        Get
            Return Me._col_Settings
        End Get
        Set(value As XElement)
            If Object.Equals(Me._col_Settings, value) Then
            Else
                Me.SendPropertyChanging()
                Me._col_Settings = value
                Me.SendPropertyChanged("col_Settings")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AccountClient_tbl_AccountClientAutomatedExportSetting", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' The OrElse lets the assignment run when the reference was never loaded or assigned,
            ' even if the value matches, so the first assignment always marks the reference as
            ' assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Entity is cleared before Remove(Me), so if removal from the old client's
                    ' collection calls back into this setter, it finds no previous value and does
                    ' not remove a second time.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_AccountClientAutomatedExportSettings.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AccountClientAutomatedExportSettings.Add(Me)
                    ' The field is written directly because the col_AccountClientID setter would
                    ' now throw. A client with col_ID 42 leaves the key at 42; Nothing, below,
                    ' stores 0 in an Integer.
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ExportDefinition_tbl_AccountClientAutomatedExportSetting", Storage:="_tbl_ExportDefinition", ThisKey:="col_ExportDefinitionID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_ExportDefinition() As tbl_ExportDefinition
        Get
            Return Me._tbl_ExportDefinition.Entity
        End Get
        Set(value As tbl_ExportDefinition)
            Dim previousValue As tbl_ExportDefinition = Me._tbl_ExportDefinition.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ExportDefinition.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ExportDefinition.Entity = Nothing
                    previousValue.tbl_AccountClientAutomatedExportSettings.Remove(Me)
                End If
                Me._tbl_ExportDefinition.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AccountClientAutomatedExportSettings.Add(Me)
                    Me._col_ExportDefinitionID = value.col_ID
                Else
                    Me._col_ExportDefinitionID = Nothing
                End If
                Me.SendPropertyChanged("tbl_ExportDefinition")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns early when no handler is attached; otherwise every property shares the same
    ''' empty-named args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        If ((Me.PropertyChangedEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
