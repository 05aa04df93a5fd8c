' Maps one row of dbo.tbl_PaymentServiceSettings for LINQ to SQL, tying one payment service to one
' account client and holding an XML settings document. Both keys are non-nullable. Each can be set
' as a raw ID until its association is loaded or assigned; after that, only the association setter
' can change it, keeping the parent's tbl_PaymentServiceSettings collection in step. Every setter
' raises PropertyChanging before and PropertyChanged after an actual change.
Imports System.Xml.Linq
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

'''<summary>
''' Settings za Payment Service-ite
''' </summary>

<Table(Name:="dbo.tbl_PaymentServiceSettings")>  _
Public Class tbl_PaymentServiceSetting
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Public Overrides Function GetID() As Integer
        ' Returns the identity key for the EntityBase contract; it is 0 until the insert syncs the
        ' generated value back.
        Return Me.col_ID
    End Function

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Int32

    ''' <summary>
    ''' Unlike the log entity, both foreign keys here are plain Int32 backed by NOT NULL columns, so
    ''' an unset key holds 0 rather than Nothing.
    ''' </summary>
    Private _col_PaymentServiceID As Int32

    Private _col_AccountClientID As Int32

    Private _col_Settings As XElement

    Private _tbl_AccountClient As EntityRef(Of Torritix.Data.tbl_AccountClient)

    Private _tbl_PaymentService As EntityRef(Of Torritix.Data.tbl_PaymentService)

    Public Sub New()
        MyBase.New

        Me._tbl_AccountClient = New EntityRef(Of Torritix.Data.tbl_AccountClient)

        Me._tbl_PaymentService = New EntityRef(Of Torritix.Data.tbl_PaymentService)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
    Public Property col_ID() As Int32

        Get

            Return Me._col_ID

        End Get

        Set

            If ((Me._col_ID = value) = false) Then

                Me.SendPropertyChanging()

                Me._col_ID = value

                Me.SendPropertyChanged("col_ID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_PaymentServiceID", DbType:="Int NOT NULL")>
    Public Property col_PaymentServiceID() As Int32

        Get

            Return Me._col_PaymentServiceID

        End Get

        Set

            If ((Me._col_PaymentServiceID = value) = false) Then

                ' Once tbl_PaymentService has been loaded or assigned, changing the raw key throws
                ' ForeignKeyReferenceAlreadyHasValueException; change the tbl_PaymentService
                ' property instead.
                If Me._tbl_PaymentService.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging()

                Me._col_PaymentServiceID = value

                Me.SendPropertyChanged("col_PaymentServiceID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_AccountClientID", DbType:="Int NOT NULL")>
    Public Property col_AccountClientID() As Int32

        Get

            Return Me._col_AccountClientID

        End Get

        Set

            If ((Me._col_AccountClientID = value) = false) Then

                If Me._tbl_AccountClient.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging()

                Me._col_AccountClientID = value

                Me.SendPropertyChanged("col_AccountClientID")

            End If

        End Set

    End Property

    ''' <summary>
    ''' The XML column is CanBeNull false, and UpdateCheck.Never leaves it out of optimistic
    ''' concurrency checks, so its old value is not compared when the row is updated.
    ''' </summary>
    <Column(Storage:="_col_Settings", DbType:="Xml NOT NULL", CanBeNull:=false, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Settings() As XElement

        Get

            Return Me._col_Settings

        End Get

        Set

            ' Object.Equals on an XElement compares references, so editing the current element in
            ' place raises no events; assign a different XElement instance for the change to be
            ' announced.
            If (Object.Equals(Me._col_Settings, value) = false) Then

                Me.SendPropertyChanging()

                Me._col_Settings = value

                Me.SendPropertyChanged("col_Settings")

            End If

        End Set

    End Property

    <Association(Name:="tbl_AccountClient_tbl_PaymentServiceSetting", Storage:="_tbl_AccountClient", ThisKey:="col_AccountClientID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_AccountClient() As Torritix.Data.tbl_AccountClient

        Get

            Return Me._tbl_AccountClient.Entity

        End Get

        Set

            Dim previousValue As Torritix.Data.tbl_AccountClient = Me._tbl_AccountClient.Entity

            ' Runs for a different client, or when the reference has never been loaded or
            ' assigned. The old client loses this row from its tbl_PaymentServiceSettings
            ' collection before the new one gains it.
            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_AccountClient.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging()

                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_AccountClient.Entity = Nothing

                    previousValue.tbl_PaymentServiceSettings.Remove(Me)

                End If

                Me._tbl_AccountClient.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_PaymentServiceSettings.Add(Me)

                    ' Written straight to the field, because the col_AccountClientID setter would
                    ' now throw.
                    Me._col_AccountClientID = value.col_ID

                Else

                    ' Assigning Nothing to the Int32 field stores 0, so clearing the client leaves
                    ' col_AccountClientID at 0 rather than NULL.
                    Me._col_AccountClientID = Nothing

                End If

                Me.SendPropertyChanged("tbl_AccountClient")

            End If

        End Set

    End Property

    ''' <summary>
    ''' Same pattern for the payment service, keyed by col_PaymentServiceID; both parent types
    ''' expose a collection named tbl_PaymentServiceSettings.
    ''' </summary>
    <Association(Name:="tbl_PaymentService_tbl_PaymentServiceSetting", Storage:="_tbl_PaymentService", ThisKey:="col_PaymentServiceID", OtherKey:="col_ID", IsForeignKey:=true)>
    Public Property tbl_PaymentService() As Torritix.Data.tbl_PaymentService

        Get

            Return Me._tbl_PaymentService.Entity

        End Get

        Set

            Dim previousValue As Torritix.Data.tbl_PaymentService = Me._tbl_PaymentService.Entity

            If ((Object.Equals(previousValue, value) = false) _
                        OrElse (Me._tbl_PaymentService.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging()

                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_PaymentService.Entity = Nothing

                    previousValue.tbl_PaymentServiceSettings.Remove(Me)

                End If

                Me._tbl_PaymentService.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_PaymentServiceSettings.Add(Me)

                    ' Copies the service's current col_ID, e.g. 12, into the key field; the Else
                    ' branch stores 0, the same way as for the client key.
                    Me._col_PaymentServiceID = value.col_ID

                Else

                    Me._col_PaymentServiceID = Nothing

                End If

                Me.SendPropertyChanged("tbl_PaymentService")

            End If

        End Set

    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called before every field write with the shared empty-name args; SendPropertyChanged passes
    ''' the actual property name after the write.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If (Not (Me.PropertyChangingEvent) Is Nothing) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If (Not (Me.PropertyChangedEvent) Is Nothing) Then

            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class
