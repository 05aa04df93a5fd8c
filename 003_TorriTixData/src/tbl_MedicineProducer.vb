' Maps one row of dbo.tbl_MedicineProducer to a LINQ to SQL entity holding an identity key, an
' optional user ID and a producer name of up to 100 characters. The setters raise change-tracking
' events around every real change. The producer owns the tbl_Medicine rows whose
' col_MedicineProducerID matches its key, kept in an EntitySet whose callbacks set or clear each
' medicine's producer reference. Before an insert or update is saved, OnValidate stamps the user
' ID and runs the validation hooks.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicineProducer")>  _
Partial Public Class tbl_MedicineProducer
    Inherits EntityBase
    Implements Global.Torritix.Common.Bll.ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private _col_ID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_ProducerName As String
    
    Private _tbl_Medicines As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Shows the producer name; this returns Nothing while no name has been set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return col_ProducerName
    End Function
    
    ''' <summary>
    ''' This function performs some preparation before DataContext.SubmitChanges method.
    ''' </summary>
    Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
        
    End Sub

    ''' <summary>
    ''' Delete actions skip the whole block, so a deleted row is neither stamped nor validated.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            ' Both a missing value and 0 count as no user. For example, Nothing or 0 becomes
            ' Security.User.UserId, while 12 is kept as it is.
            If col_UserID = 0 OrElse Not col_UserID.HasValue Then
                col_UserID = Security.User.UserId
            End If
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
    
    Public Sub New()
        MyBase.New
        Me._tbl_Medicines = New Global.System.Data.Linq.EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
    End Sub
    
    ''' <summary>
    ''' The database generates this key, and AutoSync OnInsert copies it back after the insert. A
    ''' new instance therefore reads 0 until it is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>  _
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
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two nulls as equal, so assigning Nothing over Nothing raises
            ' no events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ProducerName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ProducerName() As String
        Get
            Return Me._col_ProducerName
        End Get
        Set
            ' Shared String.Equals accepts Nothing on either side, so comparing with an unset name
            ' cannot throw.
            If (String.Equals(Me._col_ProducerName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ProducerName = value
                Me.SendPropertyChanged("col_ProducerName")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineProducer_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicineProducerID")>  _
    Public Property tbl_Medicines() As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property
    
    ''' <summary>
    ''' This is raised before the field is overwritten, so a listener can still read the old value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Setting the medicine's producer keeps both sides of the association consistent when the
    ''' EntitySet adds it.
    ''' </summary>
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineProducer = Me
    End Sub
    
    ''' <summary>
    ''' When the EntitySet removes a medicine, its producer reference is cleared so it no longer
    ''' points here.
    ''' </summary>
    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineProducer = Nothing
    End Sub
End Class
