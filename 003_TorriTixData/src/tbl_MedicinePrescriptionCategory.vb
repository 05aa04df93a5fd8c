' Maps one row of dbo.tbl_MedicinePrescriptionCategory to a LINQ to SQL entity with an identity
' key, an optional user ID and a category name of up to 25 characters. Each property setter raises
' PropertyChanging before and PropertyChanged after a real change, which lets a DataContext track
' edits. The category owns a set of tbl_Medicine rows linked through their
' col_MedicinePrescriptionCategoryID. The set's attach and detach callbacks keep each medicine's
' back-reference in step. On insert or update, OnValidate fills in the user ID and then runs the
' validation hooks.
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MedicinePrescriptionCategory")>  _
Partial Public Class tbl_MedicinePrescriptionCategory
    Inherits EntityBase
    Implements Global.Torritix.Common.Bll.ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged
    
    Private _col_ID As Integer
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_PrescriptionCategory As String
    
    Private _tbl_Medicines As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
    
    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' One shared args instance with an empty property name is reused for every PropertyChanging
    ''' event, so raising that event allocates nothing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Overrides Function ToString() As String
        Return col_PrescriptionCategory
    End Function
    
    ''' <summary>
    ''' This function performs some preparation before DataContext.SubmitChanges method.
    ''' </summary>
    Sub Validate() Implements Torritix.Common.Bll.ILinqToSqlValidate.Validate
        
    End Sub

    ''' <summary>
    ''' Only Insert and Update get here; a Delete passes through without stamping or validation.
    ''' </summary>
    Private Sub OnValidate(action As System.Data.Linq.ChangeAction)
        If action = System.Data.Linq.ChangeAction.Insert Or action = System.Data.Linq.ChangeAction.Update Then
            ' A null UserID makes the equality test Nothing, which OrElse treats as not true, so
            ' HasValue decides. Both null and 0 are therefore replaced by the current user, while
            ' an existing 7 stays 7.
            If col_UserID = 0 OrElse Not col_UserID.HasValue Then
                col_UserID = Security.User.UserId
            End If
            ' The Validate hook runs first and ThrowExceptionOnValidationError second, so any
            ' preparation placed in Validate happens before that call.
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub
    
    Public Sub New()
        MyBase.New
        ' The EntitySet receives the attach and detach handlers here, so adding a medicine to
        ' tbl_Medicines or removing one also updates that medicine's category reference.
        Me._tbl_Medicines = New Global.System.Data.Linq.EntitySet(Of tbl_Medicine)(AddressOf Me.attach_tbl_Medicines, AddressOf Me.detach_tbl_Medicines)
    End Sub
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Assigning the current value raises no events, so an unchanged key is not recorded as
            ' an edit.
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
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PrescriptionCategory", DbType:="NVarChar(25) NOT NULL", CanBeNull:=false)>  _
    Public Property col_PrescriptionCategory() As String
        Get
            Return Me._col_PrescriptionCategory
        End Get
        Set
            If (String.Equals(Me._col_PrescriptionCategory, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PrescriptionCategory = value
                Me.SendPropertyChanged("col_PrescriptionCategory")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MedicinePrescriptionCategory_tbl_Medicine", Storage:="_tbl_Medicines", ThisKey:="col_ID", OtherKey:="col_MedicinePrescriptionCategoryID")>  _
    Public Property tbl_Medicines() As Global.System.Data.Linq.EntitySet(Of tbl_Medicine)
        Get
            Return Me._tbl_Medicines
        End Get
        Set
            ' Assign changes the contents of the existing EntitySet instead of swapping the
            ' object, so the handlers wired in the constructor stay in place.
            Me._tbl_Medicines.Assign(value)
        End Set
    End Property
    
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
    ''' The EntitySet calls this when a medicine is added; it points that medicine's back-reference
    ''' at this category.
    ''' </summary>
    Private Sub attach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicinePrescriptionCategory = Me
    End Sub
    
    Private Sub detach_tbl_Medicines(ByVal entity As tbl_Medicine)
        Me.SendPropertyChanging
        entity.tbl_MedicinePrescriptionCategory = Nothing
    End Sub
End Class
