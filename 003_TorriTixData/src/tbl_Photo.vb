' Maps one row of dbo.tbl_Photo for LINQ to SQL, pairing two media ids with an owning object named
' by a type string and an id, plus default and deleted flags. Each column property raises
' PropertyChanging and PropertyChanged only when its value really changes, which lets the data
' context track edits. OnSaving stamps the current user's id into col_UserID whenever it is
' called, and GetID exposes the database-generated key.
Option Explicit On
Option Infer Off
Option Strict On


Imports System.Data.Linq.Mapping


<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Photo")>
Public Class tbl_Photo
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Identity key filled by the database; it is 0 until the row is inserted.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_MediaID As Integer
    Private _col_ThumbnailMediaID As Integer
    ''' <summary>
    ''' Together with _col_ObjectID, names the owning row by type and id; no association is mapped,
    ''' so nothing here checks that such a row exists.
    ''' </summary>
    Private _col_ObjectType As String
    Private _col_ObjectID As Integer
    Private _col_IsDefault As Boolean
    Private _col_RDate As Date
    ''' <summary>
    ''' Nullable in the database, but OnSaving overwrites it on each save.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_IsDeleted As Boolean

    ''' <summary>
    ''' Returns col_ID, so an unsaved photo reports 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Shared empty-name args are reused for every PropertyChanging event, so listeners cannot tell
    ''' which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#Region "Extensibility Method Definitions"
#End Region

    ''' <summary>
    ''' The change action is only passed on to the base, so the stamp applies whatever action is
    ''' given; the base runs first and the user id is written last, replacing any earlier value.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As System.Data.Linq.ChangeAction)
        MyBase.OnSaving(pChangeAction)
        ' Going through the setter raises change events only when the id differs from the stored
        ' one, so saving again as the same user raises none.
        col_UserID = Security.User.UserId
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert makes LINQ to SQL read the identity back into _col_ID
    ''' after the insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_MediaID", DbType:="Int NOT NULL")>
    Public Property col_MediaID() As Integer
        Get
            Return Me._col_MediaID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MediaID = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_MediaID = value
                Me.SendPropertyChanged("col_MediaID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ThumbnailMediaID", DbType:="Int NOT NULL")>
    Public Property col_ThumbnailMediaID() As Integer
        Get
            Return Me._col_ThumbnailMediaID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ThumbnailMediaID = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_ThumbnailMediaID = value
                Me.SendPropertyChanged("col_ThumbnailMediaID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull false declares a non-null column, so an object type must be set before the row is
    ''' submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ObjectType", DbType:="NVarChar(200) NOT NULL", CanBeNull:=false)>
    Public Property col_ObjectType() As String
        Get
            Return Me._col_ObjectType
        End Get
        Set(ByVal value As String)
            ' String.Equals counts Nothing and an empty string as different, unlike VB's =
            ' operator, so a switch either way raises events.
            If String.Equals(Me._col_ObjectType, value) = False Then
                Me.SendPropertyChanging()
                Me._col_ObjectType = value
                Me.SendPropertyChanged("col_ObjectType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ObjectID", DbType:="Int NOT NULL")>
    Public Property col_ObjectID() As Integer
        Get
            Return Me._col_ObjectID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ObjectID = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_ObjectID = value
                Me.SendPropertyChanged("col_ObjectID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDefault", DbType:="Bit NOT NULL")>
    Public Property col_IsDefault() As Boolean
        Get
            Return Me._col_IsDefault
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDefault = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_IsDefault = value
                Me.SendPropertyChanged("col_IsDefault")
            End If
        End Set
    End Property

    ''' <summary>
    ''' DateTime keeps time below the minute, to about 3 ms, so values round-trip more closely than
    ''' in SmallDateTime columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals matches two Nothings, where VB's = would yield Nothing instead of
            ' True or False.
            If (_col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")>
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDeleted = value) _
                        = false) Then
                Me.SendPropertyChanging()
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates fresh args for each call, carrying the property name, unlike the shared
    ''' PropertyChanging args.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
