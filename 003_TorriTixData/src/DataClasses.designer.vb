<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadResultObservation")> _
Partial Public Class tbl_RadResultObservation
    Inherits EntityBase
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_RadResultSubId As Integer

    Private _col_Image As Global.System.Data.Linq.Binary

    Private _col_Observation As String

    Private _col_UserID As Integer

    Private _col_IsDeleted As Boolean

    Private _col_RDate As Date

    Private _col_UDate As Date

    Private _col_UpdateUserId As Integer

    Private _tbl_RadResultSub As Global.System.Data.Linq.EntityRef(Of tbl_RadResultSub)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnValidate(ByVal action As Global.System.Data.Linq.ChangeAction)
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        Me._tbl_RadResultSub = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_RadResultSub))
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadResultSubId", DbType:="Int NOT NULL")> _
    Public Property col_RadResultSubId() As Integer
        Get
            Return Me._col_RadResultSubId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RadResultSubId = value) = False) Then
                If Me._tbl_RadResultSub.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadResultSubId = value
                Me.SendPropertyChanged("col_RadResultSubId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Image", DbType:="Image", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_Image() As Global.System.Data.Linq.Binary
        Get
            Return Me._col_Image
        End Get
        Set(ByVal value As Global.System.Data.Linq.Binary)
            If (Object.Equals(Me._col_Image, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Image = value
                Me.SendPropertyChanged("col_Image")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Observation", DbType:="NVarChar(MAX)")> _
    Public Property col_Observation() As String
        Get
            Return Me._col_Observation
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Observation, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Observation = value
                Me.SendPropertyChanged("col_Observation")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")> _
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDeleted = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime NOT NULL")> _
    Public Property col_UDate() As Date
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_UDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UpdateUserId", DbType:="Int NOT NULL")> _
    Public Property col_UpdateUserId() As Integer
        Get
            Return Me._col_UpdateUserId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UpdateUserId = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UpdateUserId = value
                Me.SendPropertyChanged("col_UpdateUserId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadResultSub_tbl_RadResultObservation", Storage:="_tbl_RadResultSub", ThisKey:="col_RadResultSubId", OtherKey:="col_ID", IsForeignKey:=True, DeleteOnNull:=True, DeleteRule:="CASCADE")> _
    Public Property tbl_RadResultSub() As tbl_RadResultSub
        Get
            Return Me._tbl_RadResultSub.Entity
        End Get
        Set(ByVal value As tbl_RadResultSub)
            Dim previousValue As tbl_RadResultSub = Me._tbl_RadResultSub.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadResultSub.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RadResultSub.Entity = Nothing
                    previousValue.tbl_RadResultObservations.Remove(Me)
                End If
                Me._tbl_RadResultSub.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_RadResultObservations.Add(Me)
                    Me._col_RadResultSubId = value.col_ID
                Else
                    Me._col_RadResultSubId = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_RadResultSub")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadResultSub")> _
Partial Public Class tbl_RadResultSub
    Inherits EntityBase
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_RadResultID As Integer

    Private _col_RadExamination As String

    Private _col_ImageUrl As String

    Private _col_ImageThumbnailPVBID As Global.System.Nullable(Of Integer)

    Private _col_Comment As String

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _tbl_RadResultObservations As Global.System.Data.Linq.EntitySet(Of tbl_RadResultObservation)

    Private _tbl_RadResult As Global.System.Data.Linq.EntityRef(Of tbl_RadResult)

#Region "Extensibility Method Definitions"
    Partial Private Sub OnValidate(ByVal action As Global.System.Data.Linq.ChangeAction)
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        Me._tbl_RadResultObservations = New Global.System.Data.Linq.EntitySet(Of tbl_RadResultObservation)(AddressOf Me.attach_tbl_RadResultObservations, AddressOf Me.detach_tbl_RadResultObservations)
        Me._tbl_RadResult = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_RadResult))
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadResultID", DbType:="Int NOT NULL")> _
    Public Property col_RadResultID() As Integer
        Get
            Return Me._col_RadResultID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RadResultID = value) = False) Then
                If Me._tbl_RadResult.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadResultID = value
                Me.SendPropertyChanged("col_RadResultID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadExamination", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_RadExamination() As String
        Get
            Return Me._col_RadExamination
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RadExamination, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RadExamination = value
                Me.SendPropertyChanged("col_RadExamination")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ImageUrl", DbType:="NVarChar(200)")> _
    Public Property col_ImageUrl() As String
        Get
            Return Me._col_ImageUrl
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ImageUrl, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ImageUrl = value
                Me.SendPropertyChanged("col_ImageUrl")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ImageThumbnailPVBID", DbType:="Int")> _
    Public Property col_ImageThumbnailPVBID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ImageThumbnailPVBID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_ImageThumbnailPVBID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ImageThumbnailPVBID = value
                Me.SendPropertyChanged("col_ImageThumbnailPVBID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Comment", DbType:="NVarChar(MAX)")> _
    Public Property col_Comment() As String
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadResultSub_tbl_RadResultObservation", Storage:="_tbl_RadResultObservations", ThisKey:="col_ID", OtherKey:="col_RadResultSubId")> _
    Public Property tbl_RadResultObservations() As Global.System.Data.Linq.EntitySet(Of tbl_RadResultObservation)
        Get
            Return Me._tbl_RadResultObservations
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_RadResultObservation))
            Me._tbl_RadResultObservations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadResult_tbl_RadResultSub", Storage:="_tbl_RadResult", ThisKey:="col_RadResultID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_RadResult() As tbl_RadResult
        Get
            Return Me._tbl_RadResult.Entity
        End Get
        Set(ByVal value As tbl_RadResult)
            Dim previousValue As tbl_RadResult = Me._tbl_RadResult.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_RadResult.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_RadResult.Entity = Nothing
                    previousValue.tbl_RadResultSubs.Remove(Me)
                End If
                Me._tbl_RadResult.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_RadResultSubs.Add(Me)
                    Me._col_RadResultID = value.col_ID
                Else
                    Me._col_RadResultID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_RadResult")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_RadResultObservations(ByVal entity As tbl_RadResultObservation)
        Me.SendPropertyChanging()
        entity.tbl_RadResultSub = Me
    End Sub

    Private Sub detach_tbl_RadResultObservations(ByVal entity As tbl_RadResultObservation)
        Me.SendPropertyChanging()
        entity.tbl_RadResultSub = Nothing
    End Sub
End Class
