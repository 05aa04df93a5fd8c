' Maps one row of dbo.tbl_MedicineOldData through LINQ to SQL, holding a medicine record with its
' old ID, texts and instructions. The same row also holds fields for a new medicine ID, name and
' preparation plus an import marker. It has no associations, so every property is a plain column
' whose setter compares the stored value, raises PropertyChanging with a shared empty-name
' argument, writes the field and raises PropertyChanged with the property name. Unchanged values
' raise nothing, so the DataContext only sees real edits. On insert or update, OnValidate fills a
' missing or zero user ID from User.UserId and then calls Validate and
' ThrowExceptionOnValidationError before the row is written.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll
Imports Torritix.Security


<Table(Name:="dbo.tbl_MedicineOldData")>
Public Class tbl_MedicineOldData
    Inherits EntityBase
    Implements ILinqToSqlValidate, System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' This is the identity key, filled in by the database; it is 0 on a new object until the
    ''' insert is synced back, and GetID returns the same value.
    ''' </summary>
    Private _col_ID As Integer
    ''' <summary>
    ''' The nullable Integer fields map to nullable Int columns, so Nothing is stored as SQL NULL
    ''' and read back as Nothing.
    ''' </summary>
    Private _col_OldMedicineID As System.Nullable(Of Integer)
    ''' <summary>
    ''' String lengths come only from the DbType of each column (100, 250, 50, 75 or MAX); the
    ''' setters accept text of any length and leave the limit to the database column.
    ''' </summary>
    Private _col_Medicine As String
    Private _col_UsedNormallyOnlyInPrescription As System.Nullable(Of Integer)
    Private _col_UserInstruction As String
    Private _col_BillText As String
    Private _col_No As String
    Private _col_Instructions As String
    Private _col_NewMedicineID As System.Nullable(Of Integer)
    Private _col_NewMedicineName As String
    Private _col_NewMedicinePreparation As String
    Private _col_IsImported As System.Nullable(Of Integer)
    Private _col_UserID As System.Nullable(Of Integer)

    ''' <summary>
    ''' A single shared argument with an empty property name is reused for every PropertyChanging
    ''' raise across all instances, so handlers of that event cannot tell which property is about to
    ''' change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
   End Function

   Public Sub Validate() Implements ILinqToSqlValidate.Validate
    End Sub

    ''' <summary>
    ''' LINQ to SQL calls this method by name during SubmitChanges; a delete neither stamps the user
    ''' nor validates.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If (action = ChangeAction.Insert) Or (action = ChangeAction.Update) Then
            ' The comparison with 0 yields Nothing when col_UserID is Nothing, which If treats as
            ' False, so HasValue decides; e.g. Nothing or 0 becomes User.UserId, while 12 stays
            ' 12.
            If (col_UserID = 0) OrElse (Not col_UserID.HasValue) Then
                col_UserID = User.UserId
            End If
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub

    ''' <summary>
    ''' There are no EntityRef fields to reset, so only the base constructor runs and all columns
    ''' start at Nothing or 0.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' With IsDbGenerated and AutoSync.OnInsert, a value set here is not sent on insert; the
    ''' database value replaces it once the insert completes.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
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

    <Column(Storage:="_col_OldMedicineID", DbType:="Int")>
    Public Property col_OldMedicineID() As System.Nullable(Of Integer)
        Get
            Return Me._col_OldMedicineID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against a value as
            ' different; e.g. Nothing to 7 raises both events, and Nothing to Nothing raises none.
            If (Me._col_OldMedicineID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_OldMedicineID = value
                Me.SendPropertyChanged("col_OldMedicineID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Medicine", DbType:="NVarChar(100)")>
    Public Property col_Medicine() As String
        Get
            Return Me._col_Medicine
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side, but Nothing and an empty
            ' string differ, so switching between them counts as a change and is saved.
            If (String.Equals(Me._col_Medicine, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Medicine = value
                Me.SendPropertyChanged("col_Medicine")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UsedNormallyOnlyInPrescription", DbType:="Int")>
    Public Property col_UsedNormallyOnlyInPrescription() As System.Nullable(Of Integer)
        Get
            Return Me._col_UsedNormallyOnlyInPrescription
        End Get
        Set(value As System.Nullable(Of Integer))
            If (Me._col_UsedNormallyOnlyInPrescription.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UsedNormallyOnlyInPrescription = value
                Me.SendPropertyChanged("col_UsedNormallyOnlyInPrescription")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserInstruction", DbType:="NVarChar(MAX)")>
    Public Property col_UserInstruction() As String
        Get
            Return Me._col_UserInstruction
        End Get
        Set(value As String)
            ' The same comparison applies to the MAX-length text columns: only a real difference
            ' in content or in Nothing versus text triggers the events.
            If (String.Equals(Me._col_UserInstruction, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserInstruction = value
                Me.SendPropertyChanged("col_UserInstruction")
            End If
        End Set
    End Property

    <Column(Storage:="_col_BillText", DbType:="NVarChar(250)")>
    Public Property col_BillText() As String
        Get
            Return Me._col_BillText
        End Get
        Set(value As String)
            If (String.Equals(Me._col_BillText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BillText = value
                Me.SendPropertyChanged("col_BillText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_No", DbType:="NVarChar(50)")>
    Public Property col_No() As String
        Get
            Return Me._col_No
        End Get
        Set(value As String)
            If (String.Equals(Me._col_No, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_No = value
                Me.SendPropertyChanged("col_No")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Instructions", DbType:="NVarChar(MAX)")>
    Public Property col_Instructions() As String
        Get
            Return Me._col_Instructions
        End Get
        Set(value As String)
            If (String.Equals(Me._col_Instructions, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Instructions = value
                Me.SendPropertyChanged("col_Instructions")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewMedicineID", DbType:="Int")>
    Public Property col_NewMedicineID() As System.Nullable(Of Integer)
        Get
            Return Me._col_NewMedicineID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' col_NewMedicineID is a plain nullable column with no association, so nothing here
            ' checks that the ID matches an existing medicine row.
            If (Me._col_NewMedicineID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NewMedicineID = value
                Me.SendPropertyChanged("col_NewMedicineID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewMedicineName", DbType:="NVarChar(100)")>
    Public Property col_NewMedicineName() As String
        Get
            Return Me._col_NewMedicineName
        End Get
        Set(value As String)
            If (String.Equals(Me._col_NewMedicineName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NewMedicineName = value
                Me.SendPropertyChanged("col_NewMedicineName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_NewMedicinePreparation", DbType:="NVarChar(75)")>
    Public Property col_NewMedicinePreparation() As String
        Get
            Return Me._col_NewMedicinePreparation
        End Get
        Set(value As String)
            If (String.Equals(Me._col_NewMedicinePreparation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_NewMedicinePreparation = value
                Me.SendPropertyChanged("col_NewMedicinePreparation")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsImported", DbType:="Int")>
    Public Property col_IsImported() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsImported
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Setting col_IsImported to the value it already holds raises no events and leaves the
            ' row unchanged for the DataContext.
            If (Me._col_IsImported.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImported = value
                Me.SendPropertyChanged("col_IsImported")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' OnValidate writes through this setter, so stamping the user raises the change events
            ' like any other edit.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the hidden backing field of the event; it stays Nothing until a
        ' handler is attached, and then nothing is raised.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument object carries each property name, unlike the shared empty-name argument used
    ''' for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
