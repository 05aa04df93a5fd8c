' Maps one row of dbo.tbl_QueryBuilderViewDefinition for LINQ to SQL, holding a view name, its
' query definition text and an optional user id. Each property setter compares the old and new
' values. Only on a real change does it raise PropertyChanging before storing the value and
' PropertyChanged after, the order LINQ to SQL change tracking relies on to capture original
' values before an update.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports Torritix.Common.Bll

<Table(Name:="dbo.tbl_QueryBuilderViewDefinition")>
Public Class tbl_QueryBuilderViewDefinition
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_View As String
    Private _col_QueryDefinition As String
    Private _col_UserID As Nullable(Of Integer)

    ''' <summary>
    ''' One shared args instance with an empty property name serves every PropertyChanging
    ''' notification, because the change tracker only needs to know that the entity is about to
    ''' change, not which column.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Returns the identity key; for a new entity that has not been inserted yet this is still the
    ''' Integer default 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The database assigns the identity, and AutoSync.OnInsert copies it back into _col_ID after
    ''' the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_View", DbType:="NVarChar(250) NOT NULL", CanBeNull:=False)>
    Public Property col_View() As String
        Get
            Return Me._col_View
        End Get
        Set(value As String)
            ' String.Equals treats two Nothing values as equal, so assigning Nothing over Nothing
            ' raises no events, while going from Nothing to an empty string counts as a change.
            If (String.Equals(Me._col_View, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_View = value
                Me.SendPropertyChanged("col_View")
            End If
        End Set
    End Property

    <Column(Storage:="_col_QueryDefinition", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)>
    Public Property col_QueryDefinition() As String
        Get
            Return Me._col_QueryDefinition
        End Get
        Set(value As String)
            If (String.Equals(Me._col_QueryDefinition, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_QueryDefinition = value
                Me.SendPropertyChanged("col_QueryDefinition")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
