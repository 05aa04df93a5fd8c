' Maps each row of dbo.tbl_MyClinicStandardMessageReply to a LINQ to SQL entity with an identity
' key, an optional user id and two required text columns. Each property setter compares the new
' value with the stored one. Only when they differ does it raise PropertyChanging, write the
' field, then raise PropertyChanged, so change tracking sees the old state before the edit.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Common.Bll
Imports pvStdLib.Common
Imports Torritix.Business
Imports System.ComponentModel
Imports Torritix.Common.Bll
Imports Torritix.Security

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_MyClinicStandardMessageReply")>
Public Class tbl_MyClinicStandardMessageReply
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared args object with an empty property name serves every PropertyChanging raise, so
    ''' listeners learn that something is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_CodeWord As String

    Private _col_Info As String

    ''' <summary>
    ''' Returns the identity value, which stays at the Integer default of 0 on a new object until an
    ''' insert syncs the generated key back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Equal values return early, so assigning the current id raises no events.
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as unequal to
            ' any number, so Nothing to Nothing is silent while Nothing to 5 raises both events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The mapping declares NOT NULL and a 50-character limit, but the property itself accepts
    ''' Nothing or longer text; nothing in this class checks either.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CodeWord", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_CodeWord() As String
        Get
            Return Me._col_CodeWord
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side without throwing, and it is
            ' case-sensitive, so changing "abc" to "ABC" counts as a change.
            If (String.Equals(Me._col_CodeWord, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CodeWord = value
                Me.SendPropertyChanged("col_CodeWord")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Info", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_Info() As String
        Get
            Return Me._col_Info
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Info, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Info = value
                Me.SendPropertyChanged("col_Info")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
