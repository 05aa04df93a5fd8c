' Maps one row of dbo.tbl_SmsType for LINQ to SQL: an ID, an optional user ID, an optional
' description and a required type name, with no links to other entities. Each setter first
' compares the old and new values. Only on a real change does it raise PropertyChanging, write the
' field and raise PropertyChanged naming the property.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_SmsType")> _
Public Class tbl_SmsType
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_Description As String

    Private _col_Type As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The key is an ordinary column, not generated by the database, so the caller must set col_ID
    ''' on a new row before it is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If Me._col_UserID.Equals(value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(500)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and treats two Nothing values as equal, so
            ' assigning Nothing to an already empty description raises nothing. An empty string
            ' and Nothing still count as different values.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            ' The setter checks neither for Nothing nor for the 50-character limit of the mapped
            ' column.
            If (String.Equals(Me._col_Type, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' A new args object is built for each change, so PropertyChanged, unlike
            ' PropertyChanging, reports which property changed.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
