' Maps one row of dbo.tbl_MailMergeSendMethod for LINQ to SQL: an identity key, a text column, a
' nullable user number and the set of tbl_MailMerge2 rows whose col_SendMethodEnumID matches this
' row's col_ID. Scalar setters follow a fixed order: compare, notify before, write, notify after.
' The collection stays in step with each child's back-reference through two callbacks that the
' EntitySet invokes on add and remove.
Imports System
Imports System.Xml.Serialization
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MailMergeSendMethod")> _
Public Class tbl_MailMergeSendMethod
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Events"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Methods Private"
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

    Public Sub New()
        MyBase.New
        ' The set is created once here and given the attach and detach callbacks, so each Add or
        ' Remove on it runs attach_tbl_MailMerge2s or detach_tbl_MailMerge2s for that item.
        Me._tbl_MailMerge2s = New EntitySet(Of tbl_MailMerge2)(AddressOf Me.attach_tbl_MailMerge2s, AddressOf Me.detach_tbl_MailMerge2s)
    End Sub


#Region "col_ID"
    Private _col_ID As Integer

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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


    ''' <summary>
    ''' This is called from setters ahead of the write so that tracking listeners see the value
    ''' before it changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region

#Region "col_SendMethod"
    Private _col_SendMethod As String

    <Column(Storage:="_col_SendMethod", DbType:="NVarChar(100)")>  _
    Public Property col_SendMethod() As String
        Get
            Return Me._col_SendMethod
        End Get
        Set

            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' switching between Nothing and an empty string counts as a change.
            If (String.Equals(Me._col_SendMethod, value) = false) Then
                Me.SendPropertyChanging
                Me._col_SendMethod = value
                Me.SendPropertyChanged("col_SendMethod")
            End If

        End Set
    End Property

#End Region

#Region "col_UserID"
    Private _col_UserID As Nullable(Of Integer)

    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As Nullable(Of Integer)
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

#End Region

#Region "tbl_MailMerge2s"
    Private _tbl_MailMerge2s As EntitySet(Of tbl_MailMerge2)

    <Association(Name:="tbl_MailMergeSendMethod_tbl_MailMerge2", Storage:="_tbl_MailMerge2s", ThisKey:="col_ID", OtherKey:="col_SendMethodEnumID")>  _
    Public Property tbl_MailMerge2s() As EntitySet(Of tbl_MailMerge2)
        Get
            Return Me._tbl_MailMerge2s
        End Get
        Set

            ' Assign replaces the contents of the existing set rather than swapping the object, so
            ' the callbacks stay wired and each added or removed item passes through attach or
            ' detach.
            Me._tbl_MailMerge2s.Assign(value)
        End Set
    End Property

#End Region

#Region "Methods Private"
    ''' <summary>
    ''' Raises PropertyChanging for this row, then points the child's tbl_MailMergeSendMethod
    ''' reference at this row so both sides of the link agree.
    ''' </summary>
    Private Sub attach_tbl_MailMerge2s(ByVal entity As tbl_MailMerge2)
        Me.SendPropertyChanging
        entity.tbl_MailMergeSendMethod = Me
    End Sub

    ''' <summary>
    ''' This is the counterpart to attach: removing an item from the set clears that child's
    ''' tbl_MailMergeSendMethod reference.
    ''' </summary>
    Private Sub detach_tbl_MailMerge2s(ByVal entity As tbl_MailMerge2)
        Me.SendPropertyChanging
        entity.tbl_MailMergeSendMethod = Nothing
    End Sub

#End Region

End Class
