' Maps one row of dbo.tbl_HospitaliseStable as a LINQ to SQL entity: a named stable that belongs
' to a clinic, with byte-sized layout values and an EntitySet of its tbl_HospitaliseBox rows. The
' clinic link keeps col_ClinicID in step with the tbl_Clinic EntityRef. The box set's attach and
' detach callbacks keep each box's back-reference pointing at this stable. Setters raise
' PropertyChanging and PropertyChanged only on real changes, so a tracking DataContext sees edits.
' Before each insert or update, OnValidate stamps col_UserID and checks the stable name.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common
Imports Torritix.Common.Bll
Imports Torritix.Common.MemberInfo
Imports Torritix.Common.StdLib
Imports Torritix.Security

<Table(Name:="dbo.tbl_HospitaliseStable")> Public Class tbl_HospitaliseStable
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' The EntitySet gets attach and detach callbacks, so adding a box to tbl_HospitaliseBoxes sets
    ''' that box's tbl_HospitaliseStable and removing one clears it. The clinic reference starts
    ''' empty and not loaded, so col_ClinicID can be set directly until tbl_Clinic is assigned or
    ''' loaded.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_HospitaliseBoxes = New EntitySet(Of tbl_HospitaliseBox)(AddressOf Me.attach_tbl_HospitaliseBoxes, AddressOf Me.detach_tbl_HospitaliseBoxes)
        Me._tbl_Clinic = CType(Nothing, EntityRef(Of tbl_Clinic))
    End Sub

#Region "Columns"
    Private _col_ID As Integer
    ''' <summary>
    ''' Database identity key: AutoSync.OnInsert writes the generated value back after insert, so it
    ''' is 0 on a new stable until it is submitted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Every setter compares first, so assigning the current value raises no events and
            ' records no change.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    Private _col_StableName As String
    ''' <summary>
    ''' Mapped as NOT NULL; Validate rejects Nothing or empty text before a save.
    ''' </summary>
    <Column(Storage:="_col_StableName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> Public Property col_StableName() As String
        Get
            Return Me._col_StableName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_StableName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StableName = value
                Me.SendPropertyChanged("col_StableName")
            End If
        End Set
    End Property
    Private _col_Comment As String
    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property
    Private _col_IsActive As Nullable(Of Boolean)
    ''' <summary>
    ''' Holds one of three states: Nothing, True or False. Nullable Equals compares them without
    ''' throwing when a value is empty.
    ''' </summary>
    <Column(Storage:="_col_IsActive", DbType:="Bit")> Public Property col_IsActive() As Nullable(Of Boolean)
        Get
            Return Me._col_IsActive
        End Get
        Set(ByVal value As Nullable(Of Boolean))
            If (Me._col_IsActive.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' OnValidate overwrites this with User.UserId on every insert and update.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    Private _col_ClinicID As Integer
    <Column(Storage:="_col_ClinicID", DbType:="Int NOT NULL")> Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ClinicID <> value) Then
                ' Once tbl_Clinic is loaded or assigned, the key may only change through that
                ' property, and setting a different ID here throws
                ' ForeignKeyReferenceAlreadyHasValueException.
                If (Me._tbl_Clinic.HasLoadedOrAssignedValue) Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging()
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property
    Private _col_SortOrder As Nullable(Of Integer)
    <Column(Storage:="_col_SortOrder", DbType:="Int")> Public Property col_SortOrder() As Nullable(Of Integer)
        Get
            Return Me._col_SortOrder
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SortOrder.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SortOrder = value
                Me.SendPropertyChanged("col_SortOrder")
            End If
        End Set
    End Property
    Private _col_Orientation As Byte
    ''' <summary>
    ''' TinyInt NOT NULL maps to Byte, so this column and the three after it hold 0 to 255 and are 0
    ''' on a new object.
    ''' </summary>
    <Column(Storage:="_col_Orientation", DbType:="TinyInt NOT NULL")> Public Property col_Orientation() As Byte
        Get
            Return Me._col_Orientation
        End Get
        Set(ByVal value As Byte)
            If (Me._col_Orientation <> value) Then
                Me.SendPropertyChanging()
                Me._col_Orientation = value
                Me.SendPropertyChanged("col_Orientation")
            End If
        End Set
    End Property
    Private _col_Rows As Byte
    <Column(Storage:="_col_Rows", DbType:="TinyInt NOT NULL")> Public Property col_Rows() As Byte
        Get
            Return Me._col_Rows
        End Get
        Set(ByVal value As Byte)
            If (Me._col_Rows <> value) Then
                Me.SendPropertyChanging()
                Me._col_Rows = value
                Me.SendPropertyChanged("col_Rows")
            End If
        End Set
    End Property
    Private _col_Columns As Byte
    <Column(Storage:="_col_Columns", DbType:="TinyInt NOT NULL")> Public Property col_Columns() As Byte
        Get
            Return Me._col_Columns
        End Get
        Set(ByVal value As Byte)
            If (Me._col_Columns <> value) Then
                Me.SendPropertyChanging()
                Me._col_Columns = value
                Me.SendPropertyChanged("col_Columns")
            End If
        End Set
    End Property
    Private _col_DefaultBoxSize As Byte
    <Column(Storage:="_col_DefaultBoxSize", DbType:="TinyInt NOT NULL")> Public Property col_DefaultBoxSize() As Byte
        Get
            Return Me._col_DefaultBoxSize
        End Get
        Set(ByVal value As Byte)
            If (Me._col_DefaultBoxSize <> value) Then
                Me.SendPropertyChanging()
                Me._col_DefaultBoxSize = value
                Me.SendPropertyChanged("col_DefaultBoxSize")
            End If
        End Set
    End Property
#End Region

#Region "Properties"
    ''' <summary>
    ''' Not a mapped column: it reads the clinic's col_Name through the tbl_Clinic reference and
    ''' passes it to CryptHelper.fPviDecrypt. With no clinic linked, this throws
    ''' NullReferenceException.
    ''' </summary>
    Public ReadOnly Property col_ClinicName As String
        Get
            Return CryptHelper.fPviDecrypt(tbl_Clinic.col_Name)
        End Get
    End Property

#End Region

#Region "Associations"
    Private _tbl_HospitaliseBoxes As EntitySet(Of tbl_HospitaliseBox)
    ''' <summary>
    ''' The setter keeps the same collection object. Assign replaces its contents, which runs the
    ''' detach callback for boxes that leave and the attach callback for boxes that arrive.
    ''' </summary>
    <Association(Name:="tbl_HospitaliseStable_tbl_HospitaliseBox", Storage:="_tbl_HospitaliseBoxes", ThisKey:="col_ID", OtherKey:="col_HospitaliseStableID")> Public Property tbl_HospitaliseBoxes() As EntitySet(Of tbl_HospitaliseBox)
        Get
            Return Me._tbl_HospitaliseBoxes
        End Get
        Set(ByVal value As EntitySet(Of tbl_HospitaliseBox))
            Me._tbl_HospitaliseBoxes.Assign(value)
        End Set
    End Property
    Private _tbl_Clinic As EntityRef(Of tbl_Clinic)
    <Association(Name:="tbl_Clinic_tbl_HospitaliseStable", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=True)> Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' Enters when the clinic differs or the reference was never loaded or assigned. The
            ' stable leaves the old clinic's tbl_HospitaliseStables before joining the new one's,
            ' and the key goes straight into the backing field to bypass the col_ClinicID guard.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_HospitaliseStables.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_HospitaliseStables.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    ' Nothing becomes 0 for an Integer. Validate does not check the clinic, and
                    ' col_ClinicName fails while no clinic is linked.
                    Me._col_ClinicID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called by the EntitySet when a box is added. PropertyChanging is raised first, so a tracking
    ''' DataContext records this stable's state before the box's link changes.
    ''' </summary>
    Private Sub attach_tbl_HospitaliseBoxes(ByVal entity As tbl_HospitaliseBox)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseStable = Me
    End Sub

    ''' <summary>
    ''' Called by the EntitySet when a box leaves the set, including through Assign; it clears that
    ''' box's link to this stable.
    ''' </summary>
    Private Sub detach_tbl_HospitaliseBoxes(ByVal entity As tbl_HospitaliseBox)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseStable = Nothing
    End Sub
#End Region

#Region "Changed/Changing Events"
    Public Event PropertyChanging(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangingEventArgs) _
        Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) _
        Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Reuses one shared empty-name args object for every PropertyChanging event.
    ''' PropertyChangingEvent, the event's hidden backing field, is Nothing when no handler is
    ''' attached, and the method then returns.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent Is Nothing Then Return
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent Is Nothing Then Return
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
#End Region

#Region "Validate"
    ''' <summary>
    ''' The name passes through pvCStr with an empty default before the empty test, and a missing
    ''' name is recorded as a required field. OnValidate follows this with
    ''' ThrowExceptionOnValidationError.
    ''' </summary>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()
        If String.IsNullOrEmpty(pvCStr(col_StableName, "")) Then
            AddRequiredField(GetPropertyName(Function(w As tbl_HospitaliseStable) w.col_StableName))
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Returns col_ID, which is 0 until the stable has been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL calls this during SubmitChanges for each pending change. Only inserts and
    ''' updates stamp col_UserID and run Validate, and unlike tbl_HospitaliseObservation no date
    ''' column is stamped here.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If ((action = System.Data.Linq.ChangeAction.Insert) _
                Or (action = System.Data.Linq.ChangeAction.Update)) Then
            col_UserID = User.UserId
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

End Class
