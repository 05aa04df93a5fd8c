' Maps the dbo.tbl_MailMergeSendMethod table for LINQ to SQL. Each row has a database-generated
' key, a send-method text, an optional user id and the set of tbl_MailMerge2 rows whose
' col_SendMethodEnumID equals this row's col_ID. Every scalar setter leaves the field alone when
' the value is unchanged. When it does change, the setter raises PropertyChanging before the write
' and PropertyChanged after it, so change tracking can take the old value first. The child
' collection is created in the constructor with attach and detach callbacks that set or clear each
' child's back-reference to this row.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MailMergeSendMethod")>  _
Public Class tbl_MailMergeSendMethod
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared instance serves every changing notification, so no allocation happens per write,
    ''' and listeners receive an empty property name instead of the member that is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_SendMethod As String
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _tbl_MailMerge2s As EntitySet(Of tbl_MailMerge2)
    
    Public Sub New()
        ' The EntitySet calls attach_tbl_MailMerge2s when a child is added and
        ' detach_tbl_MailMerge2s when one is removed, so the child's parent reference follows the
        ' collection.
        Me._tbl_MailMerge2s = New EntitySet(Of tbl_MailMerge2)(AddressOf Me.attach_tbl_MailMerge2s, AddressOf Me.detach_tbl_MailMerge2s)
    End Sub
    
    ''' <summary>
    ''' IsDbGenerated means the database assigns this key. AutoSync.OnInsert reads it back into
    ''' _col_ID after an insert, so a new object keeps its default 0 until it is submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                ' The changing event must fire before the field is overwritten. Tracking that
                ' snapshots the entity on this event would otherwise capture the new value as the
                ' original.
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SendMethod", DbType:="NVarChar(100)")>  _
    Public Property col_SendMethod() As String
        Get
            Return Me._col_SendMethod
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side, so assigning Nothing over
            ' Nothing raises no events, while Nothing over "" counts as a change.
            If (String.Equals(Me._col_SendMethod, value) = false) Then
                Me.SendPropertyChanging
                Me._col_SendMethod = value
                Me.SendPropertyChanged("col_SendMethod")
            End If
        End Set
    End Property
    
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from 0, so replacing Nothing with 0 still notifies.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The relationship is joined on this row's col_ID against col_SendMethodEnumID on the child
    ''' table.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_MailMergeSendMethod_tbl_MailMerge2", Storage:="_tbl_MailMerge2s", ThisKey:="col_ID", OtherKey:="col_SendMethodEnumID")>  _
    Public Property tbl_MailMerge2s() As EntitySet(Of tbl_MailMerge2)
        Get
            Return Me._tbl_MailMerge2s
        End Get
        Set
            ' Assign copies the given items into the existing set rather than swapping the field,
            ' so the set built in the constructor, with its callbacks, stays in place.
            Me._tbl_MailMerge2s.Assign(value)
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing field that Visual Basic generates for the event,
        ' and it is Nothing while no handler is subscribed.
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    Private Sub attach_tbl_MailMerge2s(ByVal entity As tbl_MailMerge2)
        ' This row announces a change on itself before the child's parent reference is rewritten.
        Me.SendPropertyChanging
        entity.tbl_MailMergeSendMethod = Me
    End Sub
    
    Private Sub detach_tbl_MailMerge2s(ByVal entity As tbl_MailMerge2)
        Me.SendPropertyChanging
        entity.tbl_MailMergeSendMethod = Nothing
    End Sub
End Class
