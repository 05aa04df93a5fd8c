#Region "Generated Code"

Option Strict On
Option Explicit On

Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#Region "tbl_ReminderType"
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ReminderType")>
Public Class tbl_ReminderType
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AnimalSpeciesID As System.Nullable(Of Integer)

    Private _col_ReminderLetterID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_ConsiderDaysToNextTreatment As Integer

    Private _col_DaysToNextTreatment As Integer

    Private _col_IvalidateAtAge As System.Nullable(Of Integer)

    Private _col_MeetingDays As Integer

    Private _col_Name As String

    Private _col_NotifyDays As Integer

    Private _col_ProtectAgainst As String

    Private _col_ReReminderDays As System.Nullable(Of Integer)

    Private _col_UseAutobooking As Boolean

    Private _col_ResponsibleFunctions As String

    Private _col_BookingIntervalDaysAhead As Integer

    Private _col_RosterLabelID As System.Nullable(Of Integer)

    Private _tbl_CollectionJournalReminders As EntitySet(Of tbl_CollectionJournalReminder)

    Private _tbl_ReminderPriceJournals As EntitySet(Of tbl_ReminderPriceJournal)

    Private _tbl_Reminders As EntitySet(Of tbl_Reminder)

    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Private _tbl_ReminderLetter As EntityRef(Of tbl_ReminderLetter)

    Private _tbl_RosterLabel As EntityRef(Of tbl_RosterLabel)

    Public Sub New()
        MyBase.New()
        Me._tbl_CollectionJournalReminders = New EntitySet(Of tbl_CollectionJournalReminder)(AddressOf Me.attach_tbl_CollectionJournalReminders, AddressOf Me.detach_tbl_CollectionJournalReminders)
        Me._tbl_ReminderPriceJournals = New EntitySet(Of tbl_ReminderPriceJournal)(AddressOf Me.attach_tbl_ReminderPriceJournals, AddressOf Me.detach_tbl_ReminderPriceJournals)
        Me._tbl_Reminders = New EntitySet(Of tbl_Reminder)(AddressOf Me.attach_tbl_Reminders, AddressOf Me.detach_tbl_Reminders)
        Me._tbl_AnimalSpecy = New EntityRef(Of tbl_AnimalSpecy)
        Me._tbl_ReminderLetter = New EntityRef(Of tbl_ReminderLetter)
        Me._tbl_RosterLabel = New EntityRef(Of tbl_RosterLabel)
    End Sub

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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int")>
    Public Property col_AnimalSpeciesID() As System.Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_AnimalSpeciesID.Equals(value) = False) Then
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReminderLetterID", DbType:="Int NOT NULL")>
    Public Property col_ReminderLetterID() As Integer
        Get
            Return Me._col_ReminderLetterID
        End Get
        Set(value As Integer)
            If ((Me._col_ReminderLetterID = value) = False) Then
                If Me._tbl_ReminderLetter.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReminderLetterID = value
                Me.SendPropertyChanged("col_ReminderLetterID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ConsiderDaysToNextTreatment", DbType:="Int NOT NULL")>
    Public Property col_ConsiderDaysToNextTreatment() As Integer
        Get
            Return Me._col_ConsiderDaysToNextTreatment
        End Get
        Set(value As Integer)
            If ((Me._col_ConsiderDaysToNextTreatment = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ConsiderDaysToNextTreatment = value
                Me.SendPropertyChanged("col_ConsiderDaysToNextTreatment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DaysToNextTreatment", DbType:="Int NOT NULL")>
    Public Property col_DaysToNextTreatment() As Integer
        Get
            Return Me._col_DaysToNextTreatment
        End Get
        Set(value As Integer)
            If ((Me._col_DaysToNextTreatment = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DaysToNextTreatment = value
                Me.SendPropertyChanged("col_DaysToNextTreatment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IvalidateAtAge", DbType:="Int")>
    Public Property col_IvalidateAtAge() As System.Nullable(Of Integer)
        Get
            Return Me._col_IvalidateAtAge
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_IvalidateAtAge.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IvalidateAtAge = value
                Me.SendPropertyChanged("col_IvalidateAtAge")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MeetingDays", DbType:="Int NOT NULL")>
    Public Property col_MeetingDays() As Integer
        Get
            Return Me._col_MeetingDays
        End Get
        Set(value As Integer)
            If ((Me._col_MeetingDays = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MeetingDays = value
                Me.SendPropertyChanged("col_MeetingDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_NotifyDays", DbType:="Int NOT NULL")>
    Public Property col_NotifyDays() As Integer
        Get
            Return Me._col_NotifyDays
        End Get
        Set(value As Integer)
            If ((Me._col_NotifyDays = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NotifyDays = value
                Me.SendPropertyChanged("col_NotifyDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProtectAgainst", DbType:="NVarChar(100)")>
    Public Property col_ProtectAgainst() As String
        Get
            Return Me._col_ProtectAgainst
        End Get
        Set(value As String)
            If (String.Equals(Me._col_ProtectAgainst, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ProtectAgainst = value
                Me.SendPropertyChanged("col_ProtectAgainst")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReReminderDays", DbType:="Int")>
    Public Property col_ReReminderDays() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReReminderDays
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_ReReminderDays.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReReminderDays = value
                Me.SendPropertyChanged("col_ReReminderDays")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UseAutobooking", DbType:="Bit NOT NULL")>
    Public Property col_UseAutobooking() As Boolean
        Get
            Return Me._col_UseAutobooking
        End Get
        Set(value As Boolean)
            If ((Me._col_UseAutobooking = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UseAutobooking = value
                Me.SendPropertyChanged("col_UseAutobooking")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleFunctions", DbType:="VarChar(150)")>
    Public Property col_ResponsibleFunctions() As String
        Get
            Return Me._col_ResponsibleFunctions
        End Get
        Set(value As String)
            If (String.Equals(Me._col_ResponsibleFunctions, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleFunctions = value
                Me.SendPropertyChanged("col_ResponsibleFunctions")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BookingIntervalDaysAhead", DbType:="Int NOT NULL")>
    Public Property col_BookingIntervalDaysAhead() As Integer
        Get
            Return Me._col_BookingIntervalDaysAhead
        End Get
        Set(value As Integer)
            If ((Me._col_BookingIntervalDaysAhead = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BookingIntervalDaysAhead = value
                Me.SendPropertyChanged("col_BookingIntervalDaysAhead")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RosterLabelID", DbType:="Int")>
    Public Property col_RosterLabelID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RosterLabelID
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_RosterLabelID.Equals(value) = False) Then
                If Me._tbl_RosterLabel.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RosterLabelID = value
                Me.SendPropertyChanged("col_RosterLabelID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReminderType_tbl_CollectionJournalReminder", Storage:="_tbl_CollectionJournalReminders", ThisKey:="col_ID", OtherKey:="col_ReminderTypeID")>
    Public Property tbl_CollectionJournalReminders() As EntitySet(Of tbl_CollectionJournalReminder)
        Get
            Return Me._tbl_CollectionJournalReminders
        End Get
        Set(value As EntitySet(Of tbl_CollectionJournalReminder))
            Me._tbl_CollectionJournalReminders.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReminderType_tbl_ReminderPriceJournal", Storage:="_tbl_ReminderPriceJournals", ThisKey:="col_ID", OtherKey:="col_ReminderTypeID")>
    Public Property tbl_ReminderPriceJournals() As EntitySet(Of tbl_ReminderPriceJournal)
        Get
            Return Me._tbl_ReminderPriceJournals
        End Get
        Set(value As EntitySet(Of tbl_ReminderPriceJournal))
            Me._tbl_ReminderPriceJournals.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReminderType_tbl_Reminder", Storage:="_tbl_Reminders", ThisKey:="col_ID", OtherKey:="col_ReminderTypeID")>
    Public Property tbl_Reminders() As EntitySet(Of tbl_Reminder)
        Get
            Return Me._tbl_Reminders
        End Get
        Set(value As EntitySet(Of tbl_Reminder))
            Me._tbl_Reminders.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_ReminderType", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_ReminderTypes.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReminderTypes.Add(Me)
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    Me._col_AnimalSpeciesID = Nothing
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ReminderLetter_tbl_ReminderType", Storage:="_tbl_ReminderLetter", ThisKey:="col_ReminderLetterID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ReminderLetter() As tbl_ReminderLetter
        Get
            Return Me._tbl_ReminderLetter.Entity
        End Get
        Set(value As tbl_ReminderLetter)
            Dim previousValue As tbl_ReminderLetter = Me._tbl_ReminderLetter.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ReminderLetter.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_ReminderLetter.Entity = Nothing
                    previousValue.tbl_ReminderTypes.Remove(Me)
                End If
                Me._tbl_ReminderLetter.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReminderTypes.Add(Me)
                    Me._col_ReminderLetterID = value.col_ID
                Else
                    Me._col_ReminderLetterID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_ReminderLetter")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RosterLabel_tbl_ReminderType", Storage:="_tbl_RosterLabel", ThisKey:="col_RosterLabelID", OtherKey:="col_LabelID", IsForeignKey:=True)>
    Public Property tbl_RosterLabel() As tbl_RosterLabel
        Get
            Return Me._tbl_RosterLabel.Entity
        End Get
        Set(value As tbl_RosterLabel)
            Dim previousValue As tbl_RosterLabel = Me._tbl_RosterLabel.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RosterLabel.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_RosterLabel.Entity = Nothing
                    previousValue.tbl_ReminderTypes.Remove(Me)
                End If
                Me._tbl_RosterLabel.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ReminderTypes.Add(Me)
                    Me._col_RosterLabelID = value.col_LabelID
                Else
                    Me._col_RosterLabelID = Nothing
                End If
                Me.SendPropertyChanged("tbl_RosterLabel")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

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

    Private Sub attach_tbl_CollectionJournalReminders(ByVal entity As tbl_CollectionJournalReminder)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Me
    End Sub

    Private Sub detach_tbl_CollectionJournalReminders(ByVal entity As tbl_CollectionJournalReminder)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Nothing
    End Sub

    Private Sub attach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Me
    End Sub

    Private Sub detach_tbl_ReminderPriceJournals(ByVal entity As tbl_ReminderPriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Nothing
    End Sub

    Private Sub attach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Me
    End Sub

    Private Sub detach_tbl_Reminders(ByVal entity As tbl_Reminder)
        Me.SendPropertyChanging()
        entity.tbl_ReminderType = Nothing
    End Sub
End Class
#End Region
#End Region
