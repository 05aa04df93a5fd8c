' Maps one row of dbo.tbl_AccountClientExportSettings for LINQ to SQL, pairing an account client
' with an export definition and holding one XML settings element for that pair. The two integer
' columns together form the primary key, and each has an EntityRef association whose setter keeps
' the key field equal to the referenced entity's col_ID. Association setters also move this row
' between the parents' tbl_AccountClientExportSettings collections. Every change is announced
' first through PropertyChanging and then through PropertyChanged carrying the property's name.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_AccountClientExportSettings")>
Partial Public Class tbl_AccountClientExportSetting
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Reused for all PropertyChanging events, since the args carry only an empty property name.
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

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_AccountClientID() As Integer
        Get
            Return Me._col_AccountClientID
        End Get
        Set(value As Integer)
            ' A differing value throws ForeignKeyReferenceAlreadyHasValueException as soon as the
            ' account client reference has been loaded or assigned. Before that, the raw key can
            ' be set freely, for example when filling in a new row.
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
    ''' Excluded from the optimistic concurrency check by UpdateCheck.Never. Because Object.Equals
    ''' compares XElement instances by reference, even a content-identical replacement raises both
    ''' events.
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

    <Association(Name:="tbl_AccountClient_tbl_AccountClientExportSetting", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AccountClient() As tbl_AccountClient
        Get
            Return Me._tbl_AccountClient.Entity
        End Get
        Set(value As tbl_AccountClient)
            Dim previousValue As tbl_AccountClient = Me._tbl_AccountClient.Entity
            ' Proceeds when the value differs, or when the reference has never been loaded or
            ' assigned. The second case lets a first assignment register even if it matches what
            ' Entity returned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing Entity before removing from the old parent means that a re-entrant
                    ' call from that collection sees Nothing as the previous value and stops
                    ' there.
                    Me._tbl_AccountClient.Entity = Nothing
                    previousValue.tbl_AccountClientExportSettings.Remove(Me)
                End If
                Me._tbl_AccountClient.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AccountClientExportSettings.Add(Me)
                    ' Written through the field because the key setter would throw now that the
                    ' reference holds a value. For example, a client with col_ID 7 yields 7, and a
                    ' value of Nothing yields 0.
                    Me._col_AccountClientID = value.col_ID
                Else
                    Me._col_AccountClientID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AccountClient")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ExportDefinition_tbl_AccountClientExportSetting", Storage:="_tbl_ExportDefinition", ThisKey:="col_ExportDefinitionID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_ExportDefinition() As tbl_ExportDefinition
        Get
            Return Me._tbl_ExportDefinition.Entity
        End Get
        Set(value As tbl_ExportDefinition)
            Dim previousValue As tbl_ExportDefinition = Me._tbl_ExportDefinition.Entity
            ' Mirrors the account client setter for the export definition half of the key,
            ' detaching from the old definition's collection and attaching to the new one.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_ExportDefinition.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ExportDefinition.Entity = Nothing
                    previousValue.tbl_AccountClientExportSettings.Remove(Me)
                End If
                Me._tbl_ExportDefinition.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_AccountClientExportSettings.Add(Me)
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

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(propertyName As [String])
        ' Called after the field is stored, so listeners that read the property see the new value.
        If ((Me.PropertyChangedEvent) _
                    Is Nothing) Then
            Return
        End If

        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

End Class
