' Maps one row of dbo.tbl_HospitaliseBox for LINQ to SQL and adds display helpers and save-time
' checks. Each column property writes a private field and raises PropertyChanging before and
' PropertyChanged after a real change, and the data context uses these events to track edits. A
' box belongs to one stable through an EntityRef and owns its hospitalise rows through an
' EntitySet. The stable setter and the attach and detach callbacks keep both sides of each link
' and the foreign key in step. Before an insert or update is written, OnValidate stamps the
' current user and runs Validate.
Imports Torritix.Common.Bll
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_HospitaliseBox")>
Public Class tbl_HospitaliseBox
    Inherits EntityBase
    Implements ILinqToSqlValidate
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_BoxName As String
    Private _col_HospitaliseStableID As Integer
    Private _col_IsActive As Boolean
    Private _col_UserID As Nullable(Of Integer)
    Private _col_SortOrder As Nullable(Of Integer)
    Private _col_Comment As String
    Private _col_Size As Byte
    Private _tbl_Hospitalises As EntitySet(Of tbl_Hospitalise)
    Private _tbl_HospitaliseStable As EntityRef(Of tbl_HospitaliseStable)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Every instance and every property share one args object with an empty property name, so
    ''' raising PropertyChanging allocates nothing and does not say which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the primary key to EntityBase; on a new box it stays 0 until the insert fills it in.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Joins the stable name and the box name with a hyphen: stable "A" and box "3" give "A-3".
    ''' Only a null box name is tested, and then the result is an empty string and the stable is not
    ''' read.
    ''' </summary>
    Public ReadOnly Property col_StableAndBox() As String
        Get
            If Not Me.col_BoxName Is Nothing Then
                Return Me.tbl_HospitaliseStable.col_StableName + "-" + col_BoxName
            Else
                Return ""
            End If

        End Get
    End Property

    ''' <summary>
    ''' Uses the same guard as col_StableAndBox: a null box name gives an empty string, and
    ''' otherwise the stable's name is read through the association.
    ''' </summary>
    Public ReadOnly Property col_StableName() As String
        Get
            If Not Me.col_BoxName Is Nothing Then
                Return Me.tbl_HospitaliseStable.col_StableName
            Else
                Return ""
            End If
        End Get
    End Property

    ''' <summary>
    ''' Walks from box to stable to clinic and passes the stored clinic name through
    ''' CryptHelper.fPviDecrypt.
    ''' </summary>
    Public ReadOnly Property col_Clinic() As String
        Get
            Return CryptHelper.fPviDecrypt(Me.tbl_HospitaliseStable.tbl_Clinic.col_Name)
        End Get
    End Property

#Region "Validations"
    ''' <summary>
    ''' Clears earlier errors first so that an old failed attempt does not linger. It then records a
    ''' required-field error when the box name, after StdLib.pvCStr with an empty default, is null
    ''' or empty. The lambda yields the property name, so renaming col_BoxName keeps the error key
    ''' in step.
    ''' </summary>
    Public Shadows Sub Validate() Implements ILinqToSqlValidate.Validate
        ClearAllErrors()

        If String.IsNullOrEmpty(StdLib.pvCStr(Me.col_BoxName, "")) Then
            AddRequiredField(MemberInfo.GetPropertyName(Function(w As tbl_HospitaliseBox) w.col_BoxName))
        End If

    End Sub
#End Region

    ''' <summary>
    ''' LINQ to SQL finds a method named OnValidate that takes a ChangeAction and calls it during
    ''' SubmitChanges. Inserts and updates write the current user into col_UserID before validating,
    ''' which replaces any value set earlier. Deletes skip both the stamp and the validation.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            col_UserID = Security.User.UserId
            Me.Validate()
            Me.ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New()
        ' The EntitySet gets the attach and detach callbacks below. Adding a hospitalise to this
        ' collection sets its back-reference to this box, and removing it clears that reference.
        Me._tbl_Hospitalises = New EntitySet(Of tbl_Hospitalise)(AddressOf Me.attach_tbl_Hospitalises, AddressOf Me.detach_tbl_Hospitalises)
        Me._tbl_HospitaliseStable = CType(Nothing, EntityRef(Of tbl_HospitaliseStable))
    End Sub

    ''' <summary>
    ''' The database generates this identity key, and AutoSync.OnInsert copies the new value back
    ''' after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BoxName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_BoxName() As String
        Get
            Return Me._col_BoxName
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_BoxName, value) Then
                Me.SendPropertyChanging()
                Me._col_BoxName = value
                Me.SendPropertyChanged("col_BoxName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_HospitaliseStableID", DbType:="Int NOT NULL")>
    Public Property col_HospitaliseStableID() As Integer
        Get
            Return Me._col_HospitaliseStableID
        End Get
        Set(ByVal value As Integer)
            If Not (Me._col_HospitaliseStableID = value) Then
                ' Once the stable reference is loaded or assigned, this key cannot be changed
                ' directly. Set tbl_HospitaliseStable instead, which writes this field itself.
                If Me._tbl_HospitaliseStable.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_HospitaliseStableID = value
                Me.SendPropertyChanged("col_HospitaliseStableID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsActive", DbType:="Bit NOT NULL")>
    Public Property col_IsActive() As Boolean
        Get
            Return Me._col_IsActive
        End Get
        Set(ByVal value As Boolean)
            If Not (Me._col_IsActive = value) Then
                Me.SendPropertyChanging()
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_UserID.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SortOrder", DbType:="Int")>
    Public Property col_SortOrder() As Nullable(Of Integer)
        Get
            Return Me._col_SortOrder
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If Not Me._col_SortOrder.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_SortOrder = value
                Me.SendPropertyChanged("col_SortOrder")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(100)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If Not String.Equals(Me._col_Comment, value) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Byte matches TinyInt, so the size ranges from 0 to 255.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Size", DbType:="TinyInt NOT NULL")>
    Public Property col_Size() As Byte
        Get
            Return Me._col_Size
        End Get
        Set(ByVal value As Byte)
            If Not (Me._col_Size = value) Then
                Me.SendPropertyChanging()
                Me._col_Size = value
                Me.SendPropertyChanged("col_Size")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_HospitaliseBox_tbl_Hospitalise", Storage:="_tbl_Hospitalises", ThisKey:="col_ID", OtherKey:="col_HospitaliseBoxID")>
    Public Property tbl_Hospitalises() As EntitySet(Of tbl_Hospitalise)
        Get
            Return Me._tbl_Hospitalises
        End Get
        Set(ByVal value As EntitySet(Of tbl_Hospitalise))
            ' Assign replaces the contents of the existing EntitySet, not the set object, so the
            ' attach and detach callbacks stay wired.
            Me._tbl_Hospitalises.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_HospitaliseStable_tbl_HospitaliseBox", Storage:="_tbl_HospitaliseStable", ThisKey:="col_HospitaliseStableID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_HospitaliseStable() As tbl_HospitaliseStable
        Get
            Return Me._tbl_HospitaliseStable.Entity
        End Get
        Set(ByVal value As tbl_HospitaliseStable)
            Dim previousValue As tbl_HospitaliseStable = Me._tbl_HospitaliseStable.Entity
            ' The body also runs when the reference has never been loaded or assigned, even if the
            ' new value equals the current one. This way a first assignment of Nothing still marks
            ' the reference as assigned.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_HospitaliseStable.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    ' The old stable is unlinked on both sides: this side is cleared first, then
                    ' the box leaves that stable's collection.
                    Me._tbl_HospitaliseStable.Entity = Nothing
                    previousValue.tbl_HospitaliseBoxes.Remove(Me)
                End If
                Me._tbl_HospitaliseStable.Entity = value
                If value IsNot Nothing Then
                    value.tbl_HospitaliseBoxes.Add(Me)
                    ' The key is written to the field directly, bypassing the guarded setter. A
                    ' stable with col_ID 7 sets col_HospitaliseStableID to 7, and Nothing sets it
                    ' to 0.
                    Me._col_HospitaliseStableID = value.col_ID
                Else
                    Me._col_HospitaliseStableID = 0
                End If
                Me.SendPropertyChanged("tbl_HospitaliseStable")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's hidden backing field. It is Nothing while no
        ' handler is attached, and then nothing is raised.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a hospitalise is added. Setting that entity's
    ''' tbl_HospitaliseBox moves its link and foreign key to this box.
    ''' </summary>
    Private Sub attach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseBox = Me
    End Sub

    ''' <summary>
    ''' The EntitySet calls this when a hospitalise is removed; it clears that entity's box
    ''' reference.
    ''' </summary>
    Private Sub detach_tbl_Hospitalises(ByVal entity As tbl_Hospitalise)
        Me.SendPropertyChanging()
        entity.tbl_HospitaliseBox = Nothing
    End Sub

End Class
