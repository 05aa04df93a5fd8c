<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ExternalServiceAccount")>  _
Partial Public Class tbl_ExternalServiceAccount
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ClinicID As Integer

    Private _col_UserID As Integer

    Private _col_RDate As System.Nullable(Of Date)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_IsActive As System.Nullable(Of Boolean)

    Private _col_AccountData As String

    Private _col_ServiceID As Integer

    Private _tbl_Clinic As System.Data.Linq.EntityRef(Of tbl_Clinic)

    Public Sub New()
        MyBase.New()
        Me._tbl_Clinic = New System.Data.Linq.EntityRef(Of tbl_Clinic)()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ClinicID", DbType:="Int NOT NULL")> _
    Public Property col_ClinicID() As Integer
        Get
            Return Me._col_ClinicID
        End Get
        Set
            If ((Me._col_ClinicID = value)  _
                        = false) Then
                If (Me._tbl_Clinic.HasLoadedOrAssignedValue = true) Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If

                Me.SendPropertyChanging
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set
            If ((Me._col_UserID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime")> _
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set
            If (Me._col_RDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            If (Me._col_UDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsActive", DbType:="Bit")> _
    Public Property col_IsActive() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsActive
        End Get
        Set
            If (Me._col_IsActive.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AccountData", dbtype:="NVarChar(MAX) NOT NULL", CanBeNull:=false)> _
    Public Property col_AccountData() As String
        Get
            Return Me._col_AccountData
        End Get
        Set
            If (String.Equals(Me._col_AccountData, value) = false) Then
                Me.SendPropertyChanging
                Me._col_AccountData = value
                Me.SendPropertyChanged("col_AccountData")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ServiceID", DbType:="Int NOT NULL")> _
    Public Property col_ServiceID() As Integer
        Get
            Return Me._col_ServiceID
        End Get
        Set
            If ((Me._col_ServiceID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ServiceID = value
                Me.SendPropertyChanged("col_ServiceID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Clinic_tbl_ExternalServiceAccount", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_ExternalServiceAccounts.Remove(Me)
                End If

                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ExternalServiceAccounts.Add(Me)
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = CType(Nothing,Integer)
                End If

                Me.SendPropertyChanged("tbl_Clinic")
            End If

        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me,emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me,New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

End Class
