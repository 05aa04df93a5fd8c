' Maps one row of dbo.tbl_MedicineSPC to a LINQ to SQL entity with an identity key, an optional
' user ID and an optional SPC text of up to 250 characters. Setters announce each real change
' through PropertyChanging and PropertyChanged for the DataContext's change tracking. The entity
' owns the tbl_Medicine rows whose col_MedicineSPCID matches its key, and the EntitySet callbacks
' keep each medicine's reference in step. On insert or update, OnValidate supplies a missing user
' ID before the validation hooks run.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicineSPC")>  _
Partial Public Class tbl_MedicineSPC
    Inherits EntityBase
    Implements Global.Torritix.Common.Bll.ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private _col_ID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_MedicineSPC As String
    
    Private _tbl_Medicines As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Function ToString() As String
        ' The mapped column is nullable, so this can return Nothing.
        Return col_MedicineSPC
    End Function
    
    ''' <summary>
    ''' This function performs some preparation before DataContext.SubmitChanges method.
    ''' </summary>
    Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
        
    End Sub

    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            ' An unset or zero user ID is replaced with Security.User.UserId, so both Nothing and
            ' 0 end up as the current user, while 3 stays 3.
            If col_UserID = 0 OrElse Not col_UserID.HasValue Then
                col_UserID = Security.User.UserId
            End If
            ' Validate runs before ThrowExceptionOnValidationError, so preparation done in the
            ' hook precedes that call.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
    
    Public Sub New()
        MyBase.New
        ' The handlers are wired here, so every medicine added to or removed from tbl_Medicines
        ' gets its SPC reference set or cleared.
        Me._tbl_Medicines = New Global.System.Data.Linq.EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
    End Sub
    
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
            ' Equal values, including two nulls, raise no events and leave the entity unchanged.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' No CanBeNull:=false here, so an SPC row may be saved without any text.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MedicineSPC", DbType:="NVarChar(250)")>  _
    Public Property col_MedicineSPC() As String
        Get
            Return Me._col_MedicineSPC
        End Get
        Set
            If (String.Equals(Me._col_MedicineSPC, value) = false) Then
                Me.SendPropertyChanging
                Me._col_MedicineSPC = value
                Me.SendPropertyChanged("col_MedicineSPC")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Links this key to col_MedicineSPCID on tbl_Medicine, which gives a one-to-many relation from
    ''' one SPC to many medicines.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicineSPC_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicineSPCID")>  _
    Public Property tbl_Medicines() As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property
    
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Unlike PropertyChanging, each call creates new args carrying the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineSPC = Me
    End Sub
    
    ''' <summary>
    ''' Clears the removed medicine's SPC reference so the two sides stay consistent.
    ''' </summary>
    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicineSPC = Nothing
    End Sub
End Class
