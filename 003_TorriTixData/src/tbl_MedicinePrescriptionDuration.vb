' Maps one row of dbo.tbl_MedicinePrescriptionDuration as a LINQ to SQL entity that can own many
' tbl_Medicine rows. Each column setter raises PropertyChanging before it stores a new value and
' PropertyChanged after, and does nothing when the value is unchanged. The Medicines set is built
' with attach and detach callbacks, so each medicine's back-reference follows it into and out of
' the set. OnValidate, for inserts and updates only, fills in the user ID, runs Validate and then
' ThrowExceptionOnValidationError. The display text falls back to "Ikke angitt" when the stored
' duration is empty.
Imports Torritix.Common.Bll
Imports Torritix.Security
Imports System.Runtime.CompilerServices
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MedicinePrescriptionDuration")>
Partial Public Class tbl_MedicinePrescriptionDuration
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As Nullable(Of Integer)

    Private _col_PrescriptionDuration As String

    Private _col_PrescriptionDurationText As String

    Private _tbl_Medicines As EntitySet(Of tbl_Medicine)

    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification,
    ''' so a new event object is not created on each change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

#Region "Properties"
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Null and "" both give "Ikke angitt"; any other value, including whitespace, is returned
    ''' unchanged. ToString uses this value, so lists that show the entity get the fallback text
    ''' too.
    ''' </summary>
    Public ReadOnly Property col_Duration As String
        Get
            If String.IsNullOrEmpty(col_PrescriptionDuration) Then
                Dim prescriptionDurationText = "Ikke angitt"
                Return prescriptionDurationText
            Else
                Return col_PrescriptionDuration
            End If
        End Get
    End Property

#End Region

#Region "Methods"

    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    Public Overrides Function ToString() As String
        Return col_Duration
    End Function

#End Region

#Region "Overrides"
    ''' <summary>
    ''' Delete and any other action skip the whole block. The user ID is filled in before Validate
    ''' runs, so validation sees the final value.
    ''' </summary>
    Private Sub OnValidate(action As ChangeAction)
        If action = ChangeAction.Insert Or action = ChangeAction.Update Then
            'När det skapar en ny rad i db insert - uppdateras den med rätt users identitet, då man inte kan spara med 0 identitet
            If col_UserID = 0 OrElse col_UserID Is Nothing Then col_UserID = User.UserId
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

#End Region

#Region "Associations"
    Public Sub New()
        MyBase.New()
        ' The callbacks passed here run when a tbl_Medicine is added to or removed from the set.
        ' They set or clear that medicine's tbl_MedicinePrescriptionDuration.
        Me._tbl_Medicines = New EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
    End Sub

#End Region

    ''' <summary>
    ''' The database generates the identity key, and AutoSync.OnInsert copies it back after the
    ''' insert. Until then a new entity keeps the default 0.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' PropertyChanging is raised before the field changes, so a listener can still read
            ' the old value.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals compares Nothing with Nothing as equal, so assigning Nothing twice
            ' raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PrescriptionDuration", DbType:="NVarChar(25) NOT NULL", CanBeNull:=False)>
    Public Property col_PrescriptionDuration() As String
        Get
            Return Me._col_PrescriptionDuration
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PrescriptionDuration, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionDuration = value
                Me.SendPropertyChanged("col_PrescriptionDuration")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PrescriptionDurationText", DbType:="NVarChar(100)")>
    Public Property col_PrescriptionDurationText() As String
        Get
            Return Me._col_PrescriptionDurationText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PrescriptionDurationText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PrescriptionDurationText = value
                Me.SendPropertyChanged("col_PrescriptionDurationText")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MedicinePrescriptionDuration_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicinePrescriptionDurationID")>
    Public Property tbl_Medicines() As EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set(ByVal value As EntitySet(Of tbl_Medicine))
            ' Assign replaces the contents of the existing set and keeps the same object, so the
            ' attach and detach callbacks set up in the constructor stay wired.
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Setting the medicine's back-reference links that medicine to this duration from its own
    ''' side.
    ''' </summary>
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePrescriptionDuration = Me
    End Sub

    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging()
        entity.tbl_MedicinePrescriptionDuration = Nothing
    End Sub
End Class
