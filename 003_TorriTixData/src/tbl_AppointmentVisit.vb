' Maps dbo.tbl_AppointmentVisits as a LINQ to SQL entity recording a visit that ties one roster
' appointment, one journal and one animal together, with a date and a user number. Each of the
' three foreign keys is stored both as an integer column and as an EntityRef to the parent entity.
' The association setters keep the two in step and keep the parent's tbl_AppointmentVisits
' collection in sync. Once a parent reference has been loaded or assigned, its integer key can no
' longer be set directly, so relinking must go through the association property.
Imports Torritix.Common.Bll
Imports Torritix.Common.Base
Imports Torritix.Common.Resources
Imports Torritix.Security
Imports Torritix.AppConfig
Imports System.ComponentModel
Imports System.Data.Linq
<Global.System.Data.Linq.Mapping.Table(Name:="dbo.tbl_AppointmentVisits")>
Public Class tbl_AppointmentVisit
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared args object with an empty property name serves every PropertyChanging
    ''' notification.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_AppointmentID As Integer
    Private _col_JournalID As Integer
    Private _col_AnimalID As Integer
    Private _col_RDate As Date
    Private _col_UserID As Integer
    Private _tbl_Animal As EntityRef(Of tbl_Animal)
    Private _tbl_RosterAppointment As EntityRef(Of tbl_RosterAppointment)
    Private _tbl_Journal As EntityRef(Of tbl_Journal)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so these assignments give each reference its default state
        ' with nothing loaded or assigned; the key setters rely on that state to allow direct key
        ' writes on a fresh entity.
        Me._tbl_Animal = CType(Nothing, EntityRef(Of tbl_Animal))
        Me._tbl_RosterAppointment = CType(Nothing, EntityRef(Of tbl_RosterAppointment))
        Me._tbl_Journal = CType(Nothing, EntityRef(Of tbl_Journal))
    End Sub

#Region "Overrides"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Only passes through to the base class; no extra work is done after saving.
    ''' </summary>
    Public Overrides Sub OnSaved()
        MyBase.OnSaved()
    End Sub
#End Region

#Region "Mapping"
    ''' <summary>
    ''' Database identity key; AutoSync.OnInsert refreshes it after the row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_AppointmentID", DbType:="Int NOT NULL")>
    Public Property col_AppointmentID() As Integer
        Get
            Return Me._col_AppointmentID
        End Get
        Set(value As Integer)
            If ((Me._col_AppointmentID = value) = False) Then
                ' Setting the raw key is refused once the matching appointment reference has been
                ' loaded or assigned, because the key and the referenced entity would then
                ' disagree; the same guard protects col_JournalID and col_AnimalID.
                If Me._tbl_RosterAppointment.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AppointmentID = value
                Me.SendPropertyChanged("col_AppointmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_JournalID", DbType:="Int NOT NULL")>
    Public Property col_JournalID() As Integer
        Get
            Return Me._col_JournalID
        End Get
        Set(value As Integer)
            If ((Me._col_JournalID = value) = False) Then
                If Me._tbl_Journal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalID = value
                Me.SendPropertyChanged("col_JournalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL")>
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(value As Integer)
            If ((Me._col_AnimalID = value) = False) Then
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.Association(Name:="tbl_Animal_tbl_AppointmentVisit", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            ' Runs when the new animal differs from the current one, or when the reference was
            ' never loaded or assigned, so even a first assignment of Nothing marks the reference
            ' as set.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old animal is detached before the new one is attached, so each parent's
                ' tbl_AppointmentVisits list ends up holding this visit at most once. For example,
                ' moving from animal 5 to animal 9 removes the visit from 5's list, adds it to
                ' 9's, and sets the key to 9.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_AppointmentVisits.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AppointmentVisits.Add(Me)
                    ' The key is written to the backing field, skipping the col_AnimalID setter.
                    ' That setter would throw now that the reference is assigned, so no separate
                    ' col_AnimalID notification is raised. Clearing the reference sets the key to
                    ' 0.
                    Me._col_AnimalID = value.col_ID
                Else
                    Me._col_AnimalID = 0
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same relinking steps as tbl_Animal, keeping col_AppointmentID equal to the appointment's
    ''' col_ID, or 0 when the reference is cleared.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Association(Name:="tbl_RosterAppointment_tbl_AppointmentVisit", Storage:="_tbl_RosterAppointment", ThisKey:="col_AppointmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RosterAppointment() As tbl_RosterAppointment
        Get
            Return Me._tbl_RosterAppointment.Entity
        End Get
        Set(value As tbl_RosterAppointment)
            Dim previousValue As tbl_RosterAppointment = Me._tbl_RosterAppointment.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RosterAppointment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RosterAppointment.Entity = Nothing
                    previousValue.tbl_AppointmentVisits.Remove(Me)
                End If
                Me._tbl_RosterAppointment.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AppointmentVisits.Add(Me)
                    Me._col_AppointmentID = value.col_ID
                Else
                    Me._col_AppointmentID = 0
                End If
                Me.SendPropertyChanged("tbl_RosterAppointment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same relinking steps for the journal, keeping col_JournalID equal to the journal's col_ID,
    ''' or 0 when the reference is cleared.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.Association(Name:="tbl_Journal_tbl_AppointmentVisit", Storage:="_tbl_Journal", ThisKey:="col_JournalID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Journal() As tbl_Journal
        Get
            Return Me._tbl_Journal.Entity
        End Get
        Set(value As tbl_Journal)
            Dim previousValue As tbl_Journal = Me._tbl_Journal.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Journal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Journal.Entity = Nothing
                    previousValue.tbl_AppointmentVisits.Remove(Me)
                End If
                Me._tbl_Journal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AppointmentVisits.Add(Me)
                    Me._col_JournalID = value.col_ID
                Else
                    Me._col_JournalID = 0
                End If
                Me.SendPropertyChanged("tbl_Journal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Both raisers check for subscribers first; with none, a value is stored without any
    ''' notification.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
#End Region

End Class
