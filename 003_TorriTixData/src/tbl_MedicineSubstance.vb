' Maps one row of dbo.tbl_MedicineSubstance for LINQ to SQL and holds two child collections,
' reference rows and strength rows, each joined from this col_ID to the child's
' col_MedicineSubstanceID. Column setters raise PropertyChanging before a write and
' PropertyChanged after it, and only when the value differs, so the DataContext change tracker
' sees each real edit. The EntitySet callbacks point each added child back at this substance and
' clear that link on removal. On insert or update, OnValidate fills a missing owner id and then
' runs validation.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Torritix.Common.Bll
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MedicineSubstance")> _
Partial Public Class tbl_MedicineSubstance
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging event, so
    ''' no allocation happens per change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Returns the substance name for display; the column allows NULL, so this can return Nothing.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_SubstanceName
    End Function

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_SubstanceIdentity As String

    Private _col_SubstanceName As String

    Private _tbl_MedicineSubstanceRefs As EntitySet(Of tbl_MedicineSubstanceRef)

    Private _tbl_MedicineSubstanceStrengths As EntitySet(Of tbl_MedicineSubstanceStrength)

    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    ''' <summary>
    ''' LINQ to SQL calls a method named OnValidate with a ChangeAction argument for each pending
    ''' entity during SubmitChanges. Only Insert and Update enter this block, so deletes skip both
    ''' the owner stamp and validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As ChangeAction)
        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then
            ' A user id of Nothing or 0 counts as unset and is replaced, e.g. Nothing or 0 becomes
            ' Torritix.Security.User.UserId while 7 is kept. The Is Nothing test is needed because
            ' the = 0 comparison on Nothing yields Nothing rather than True.
            If col_UserID = 0 OrElse col_UserID Is Nothing Then
                col_UserID = Torritix.Security.User.UserId
            End If
            ' Runs after the stamp so validation sees the final col_UserID, and
            ' ThrowExceptionOnValidationError follows it.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New

        ' Each EntitySet gets attach and detach callbacks, so adding or removing a child also
        ' rewires that child's tbl_MedicineSubstance reference.
        Me._tbl_MedicineSubstanceRefs = New EntitySet(Of tbl_MedicineSubstanceRef)(AddressOf Me.attach_tbl_MedicineSubstanceRefs, AddressOf Me.detach_tbl_MedicineSubstanceRefs)

        Me._tbl_MedicineSubstanceStrengths = New EntitySet(Of tbl_MedicineSubstanceStrength)(AddressOf Me.attach_tbl_MedicineSubstanceStrengths, AddressOf Me.detach_tbl_MedicineSubstanceStrengths)

    End Sub

    ''' <summary>
    ''' The database identity column generates the id. AutoSync.OnInsert reads it back into this
    ''' property after the insert, so a new object keeps its default 0 until SubmitChanges.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer

        Get

            Return Me._col_ID

        End Get

        Set

            If ((Me._col_ID = value)  _
                        = false) Then

                ' Changing must fire before the field is written so the tracker can still capture
                ' the original value.
                Me.SendPropertyChanging

                Me._col_ID = value

                Me.SendPropertyChanged("col_ID")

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

    <Column(Storage:="_col_SubstanceIdentity", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_SubstanceIdentity() As String

        Get

            Return Me._col_SubstanceIdentity

        End Get

        Set

            If (String.Equals(Me._col_SubstanceIdentity, value) = false) Then

                Me.SendPropertyChanging

                Me._col_SubstanceIdentity = value

                Me.SendPropertyChanged("col_SubstanceIdentity")

            End If

        End Set

    End Property

    <Column(Storage:="_col_SubstanceName", DbType:="NVarChar(1000)")> _
    Public Property col_SubstanceName() As String

        Get

            Return Me._col_SubstanceName

        End Get

        Set

            If (String.Equals(Me._col_SubstanceName, value) = false) Then

                Me.SendPropertyChanging

                Me._col_SubstanceName = value

                Me.SendPropertyChanged("col_SubstanceName")

            End If

        End Set

    End Property

    <Association(Name:="tbl_MedicineSubstance_tbl_MedicineSubstanceRef", Storage:="_tbl_MedicineSubstanceRefs", ThisKey:="col_ID", OtherKey:="col_MedicineSubstanceID")> _
    Public Property tbl_MedicineSubstanceRefs() As EntitySet(Of tbl_MedicineSubstanceRef)

        Get

            Return Me._tbl_MedicineSubstanceRefs

        End Get

        Set

            ' Assign replaces the contents of the existing set rather than the set object, so the
            ' callbacks wired in the constructor stay in place.
            Me._tbl_MedicineSubstanceRefs.Assign(value)

        End Set

    End Property

    <Association(Name:="tbl_MedicineSubstance_tbl_MedicineSubstanceStrength", Storage:="_tbl_MedicineSubstanceStrengths", ThisKey:="col_ID", OtherKey:="col_MedicineSubstanceID")> _
    Public Property tbl_MedicineSubstanceStrengths() As EntitySet(Of tbl_MedicineSubstanceStrength)

        Get

            Return Me._tbl_MedicineSubstanceStrengths

        End Get

        Set

            Me._tbl_MedicineSubstanceStrengths.Assign(value)

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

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
    ''' Runs when a row is added to tbl_MedicineSubstanceRefs. Setting the child's reference to Me
    ''' makes the child's association setter copy this col_ID into its foreign key field.
    ''' </summary>
    Private Sub attach_tbl_MedicineSubstanceRefs(ByVal entity As tbl_MedicineSubstanceRef)

        Me.SendPropertyChanging

        entity.tbl_MedicineSubstance = Me

    End Sub

    Private Sub detach_tbl_MedicineSubstanceRefs(ByVal entity As tbl_MedicineSubstanceRef)

        Me.SendPropertyChanging

        entity.tbl_MedicineSubstance = Nothing

    End Sub

    Private Sub attach_tbl_MedicineSubstanceStrengths(ByVal entity As tbl_MedicineSubstanceStrength)

        Me.SendPropertyChanging

        entity.tbl_MedicineSubstance = Me

    End Sub

    Private Sub detach_tbl_MedicineSubstanceStrengths(ByVal entity As tbl_MedicineSubstanceStrength)

        Me.SendPropertyChanging

        entity.tbl_MedicineSubstance = Nothing

    End Sub

End Class
