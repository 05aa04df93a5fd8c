' Maps one row of dbo.tbl_SmsStatus for LINQ to SQL as a plain record with no associations: an ID,
' an optional user ID, an optional description and a required status text. Each setter skips
' unchanged values. Otherwise it raises PropertyChanging before storing the field and
' PropertyChanged after, which lets a change tracker capture the prior state.
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_SmsStatus")> _
Public Class tbl_SmsStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_Description As String

    Private _col_Status As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Unlike an identity key, this key is not generated by the database, so the caller must assign
    ''' a unique value before the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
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
            ' Nullable Equals treats two empty values as equal, so setting Nothing over Nothing
            ' raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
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
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is marked CanBeNull False, but the setter itself rejects neither Nothing nor text
    ''' longer than 50 characters.
    ''' </summary>
    <Column(Storage:="_col_Status", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Status() As String
        Get
            Return Me._col_Status
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Status, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' The method is Overridable, so a subclass can add work around each notification. The
        ' event carries the shared args object without a name, not the property name.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
