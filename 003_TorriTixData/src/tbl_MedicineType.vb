' Maps one row of dbo.tbl_MedicineType, a named type that medicines point to through their
' col_MedicineTypeID. Column setters report to the LINQ to SQL change tracker only when a value
' actually differs. The tbl_Medicines collection rewires each medicine's type reference as items
' are added or removed. On insert or update, OnValidate stamps the current user's id when none is
' set and then runs validation.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Torritix.Common.Bll
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MedicineType")> _
Partial Public Class tbl_MedicineType
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the type name for display. The column is NOT NULL, but a new object whose name has
    ''' not been set returns Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_MedicineType
    End Function

    Private _col_ID As Integer

    Private _col_MedicineType As String

    Private _col_UserID As System.Nullable(Of Integer)

    Private _tbl_Medicines As EntitySet(Of tbl_Medicine)

    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    ''' <summary>
    ''' Deletes skip this block. For inserts and updates, a col_UserID of Nothing or 0 is replaced
    ''' by Torritix.Security.User.UserId before Validate and ThrowExceptionOnValidationError run.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then
            If col_UserID = 0 OrElse col_UserID Is Nothing Then
                col_UserID = Torritix.Security.User.UserId
            End If
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New

        ' The callbacks keep each medicine's tbl_MedicineType reference matching the collection it
        ' sits in.
        Me._tbl_Medicines = New EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)

    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer

        Get

            Return Me._col_ID

        End Get

        Set

            If ((Me._col_ID = value)  _
                        = false) Then

                Me.SendPropertyChanging

                Me._col_ID = value

                Me.SendPropertyChanged("col_ID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_MedicineType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
    Public Property col_MedicineType() As String

        Get

            Return Me._col_MedicineType

        End Get

        Set

            ' String.Equals compares ordinally, so a change in letter case alone counts as a
            ' change and raises both events.
            If (String.Equals(Me._col_MedicineType, value) = false) Then

                Me.SendPropertyChanging

                Me._col_MedicineType = value

                Me.SendPropertyChanged("col_MedicineType")

            End If

        End Set

    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)

        Get

            Return Me._col_UserID

        End Get

        Set

            If (Me._col_UserID.Equals(value) = false) Then

                Me.SendPropertyChanging

                Me._col_UserID = value

                Me.SendPropertyChanged("col_UserID")

            End If

        End Set

    End Property

    <Association(Name:="tbl_MedicineType_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicineTypeID")> _
    Public Property tbl_Medicines() As EntitySet(Of tbl_Medicine)

        Get

            Return Me._tbl_Medicines

        End Get

        Set

            ' Assign replaces the contents of the existing set instead of the set object, so the
            ' callbacks registered in the constructor remain in place.
            Me._tbl_Medicines.Assign(value)

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised before any write so the tracker can capture original values. The shared empty-name
    ''' args avoid an allocation on each change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

    ''' <summary>
    ''' Points the added medicine back at this type so both ends of the link agree.
    ''' </summary>
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)

        Me.SendPropertyChanging

        entity.tbl_MedicineType = Me

    End Sub

    ''' <summary>
    ''' Clears the removed medicine's type reference so it no longer points at this type.
    ''' </summary>
    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)

        Me.SendPropertyChanging

        entity.tbl_MedicineType = Nothing

    End Sub

End Class
