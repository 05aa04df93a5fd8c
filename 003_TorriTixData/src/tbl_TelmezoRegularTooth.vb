' Maps dbo.tbl_TelmezoRegularTooth for LINQ to SQL, one row per animal, date and tooth, with an
' optional note, codes, write time and user id. AnimalID and Date are part of both the primary key
' and the foreign key to tbl_TelmezoJournal, so these two columns are tied to the journal
' reference. Their setters refuse changes once the reference holds a value, and assigning the
' reference copies the journal's keys into them. A separate identity column, col_ID, is generated
' by the database and is what GetID reports.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll

<Table(Name:="dbo.tbl_TelmezoRegularTooth")>
Public Class tbl_TelmezoRegularTooth
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_AnimalID As Integer
    Private _col_Date As Date
    Private _col_ToothID As Integer
    Private _col_Note As String
    Private _col_ErrorCode As Nullable(Of Integer)
    Private _col_TreatCode As Nullable(Of Integer)
    Private _col_WriteTime As Nullable(Of Date)
    Private _col_UserID As Nullable(Of Integer)
    Private _col_ID As Integer
    Private _tbl_TelmezoJournal As EntityRef(Of tbl_TelmezoJournal)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the generated identity, not the composite key; before the first insert it is 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Starts the reference at the struct default, so HasLoadedOrAssignedValue is False until a
        ' journal is loaded or assigned, and until then the key setters stay writable.
        Me._tbl_TelmezoJournal = CType(Nothing, EntityRef(Of tbl_TelmezoJournal))
    End Sub

    <Column(Storage:="_col_AnimalID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_AnimalID() As Integer
        Get
            Return Me._col_AnimalID
        End Get
        Set(value As Integer)
            If ((Me._col_AnimalID = value) = False) Then
                ' AnimalID and Date also form the foreign key to the journal. Once that reference
                ' is loaded or assigned, change them through tbl_TelmezoJournal instead.
                If Me._tbl_TelmezoJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL", IsPrimaryKey:=True)>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(value As Date)
            If ((Me._col_Date = value) = False) Then
                If Me._tbl_TelmezoJournal.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' ToothID belongs only to the primary key and not to the journal foreign key, so its setter
    ''' has no reference check.
    ''' </summary>
    <Column(Storage:="_col_ToothID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ToothID() As Integer
        Get
            Return Me._col_ToothID
        End Get
        Set(value As Integer)
            If ((Me._col_ToothID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ToothID = value
                Me.SendPropertyChanged("col_ToothID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Note", DbType:="NVarChar(MAX)")>
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Note, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Note = value
                Me.SendPropertyChanged("col_Note")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ErrorCode", DbType:="Int")>
    Public Property col_ErrorCode() As Nullable(Of Integer)
        Get
            Return Me._col_ErrorCode
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value versus 0 as
            ' different, so setting Nothing over Nothing raises no events, while going from
            ' Nothing to 0 is a change.
            If (Me._col_ErrorCode.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ErrorCode = value
                Me.SendPropertyChanged("col_ErrorCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TreatCode", DbType:="Int")>
    Public Property col_TreatCode() As Nullable(Of Integer)
        Get
            Return Me._col_TreatCode
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_TreatCode.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TreatCode = value
                Me.SendPropertyChanged("col_TreatCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_WriteTime", DbType:="DateTime")>
    Public Property col_WriteTime() As Nullable(Of Date)
        Get
            Return Me._col_WriteTime
        End Get
        Set(value As Nullable(Of Date))
            If (Me._col_WriteTime.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_WriteTime = value
                Me.SendPropertyChanged("col_WriteTime")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This column is not part of the primary key but is still an identity; AutoSync.Always
    ''' re-reads it into _col_ID after both inserts and updates.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)>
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

    <Association(Name:="tbl_TelmezoJournal_tbl_TelmezoRegularTooth", Storage:="_tbl_TelmezoJournal", ThisKey:="col_AnimalID,col_Date", OtherKey:="col_AnimalID,col_Date", IsForeignKey:=True)>
    Public Property tbl_TelmezoJournal() As tbl_TelmezoJournal
        Get
            Return Me._tbl_TelmezoJournal.Entity
        End Get
        Set(value As tbl_TelmezoJournal)
            ' The previous journal is captured before anything changes so that it can be detached
            ' below.
            Dim previousValue As tbl_TelmezoJournal = Me._tbl_TelmezoJournal.Entity
            ' The block runs when the value differs, or on the first assignment even of Nothing,
            ' since an untouched reference has HasLoadedOrAssignedValue False. After that,
            ' assigning the same value again does nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_TelmezoJournal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before this row is removed from the old journal's
                    ' collection. If that collection's callback sets this property back to
                    ' Nothing, the check above finds nothing to change and returns instead of
                    ' recursing.
                    Me._tbl_TelmezoJournal.Entity = Nothing
                    previousValue.tbl_TelmezoRegularTooths.Remove(Me)
                End If
                Me._tbl_TelmezoJournal.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_TelmezoRegularTooths.Add(Me)
                    ' The keys are written to the fields directly because the public setters would
                    ' throw now that the reference has a value. For a journal with AnimalID 12,
                    ' this row's AnimalID becomes 12 and its Date becomes the journal's date.
                    Me._col_AnimalID = value.col_AnimalID
                    Me._col_Date = value.col_Date
                Else
                    ' With no journal, both key parts fall back to their defaults, 0 and Date's
                    ' default value, instead of keeping the old journal's keys.
                    Me._col_AnimalID = CType(Nothing, Integer)
                    Me._col_Date = CType(Nothing, Date)
                End If
                Me.SendPropertyChanged("tbl_TelmezoJournal")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every setter in this class calls this before writing a field, which is how LINQ to SQL
    ''' snapshots the original values for an update.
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

End Class
