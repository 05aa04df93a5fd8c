' Maps one row of dbo.tbl_RosterConfiguration for LINQ to SQL: name, value and description strings
' plus a required col_RefUserID and an optional col_UserID. Its setters compare the new value with
' the stored one, then announce the change, write the field and announce again, which lets the
' data context track changes. Beyond plain storage, the only behaviour is the submit hook, which
' stamps col_UserID from Torritix.Security.User.UserId.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table([Name]:="dbo.tbl_RosterConfiguration")>  _
Public Class tbl_RosterConfiguration
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single nameless argument object is shared across all instances, so PropertyChanging
    ''' listeners are not told which column is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Name As String

    Private _col_RefUserID As Integer

    Private _col_Value As String

    Private _col_Description As String

    Private _col_UserID As Nullable(Of Integer)

    ''' <summary>
    ''' Runs when the context submits this entity. Base handling runs first. Then Insert and Update
    ''' overwrite col_UserID with Torritix.Security.User.UserId, so any value set by the caller is
    ''' discarded. Delete leaves it unchanged.
    ''' </summary>
    Public Overrides Sub ContextOnSubmit(ByRef pContext As System.Data.Linq.DataContext, ByVal changeAction As System.Data.Linq.ChangeAction)

        ' Because the base call runs before the stamp, anything it does still sees the col_UserID
        ' value the caller left.
        MyBase.ContextOnSubmit(pContext, changeAction)

        ' The Select has no Case Else, so any other action falls through without touching the row.
        Select Case changeAction
            Case System.Data.Linq.ChangeAction.Insert
                ' The value goes through the property, so PropertyChanging and PropertyChanged
                ' fire only when it differs; stamping user 7 onto a row that already holds 7
                ' raises nothing.
                col_UserID = Torritix.Security.User.UserId
            Case System.Data.Linq.ChangeAction.Update
                col_UserID = Torritix.Security.User.UserId
        End Select

    End Sub

    Public Overrides Function GetID() As Integer
        ' Returns col_ID, which is 0 until the database has assigned the identity on insert.
        GetID = col_ID
    End Function

    ''' <summary>
    ''' No field is initialised here, so col_Name and col_Value start as Nothing even though both
    ''' are mapped NOT NULL; they stay Nothing until set.
    ''' </summary>
    Public Sub New()
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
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


    ''' <summary>
    ''' CanBeNull:=False records the NOT NULL rule only in the mapping; the setter itself accepts
    ''' Nothing and does not check the 50-character length.
    ''' </summary>
    <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Unlike col_UserID, this user column is a required Integer that the submit hook never
    ''' touches, so it keeps whatever the caller sets, or 0 if it is never set.
    ''' </summary>
    <Column(Storage:="_col_RefUserID", DbType:="Int NOT NULL")> _
    Public Property col_RefUserID() As Integer
        Get
            Return Me._col_RefUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RefUserID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_RefUserID = value
                Me.SendPropertyChanged("col_RefUserID")
            End If
        End Set
    End Property


    ''' <summary>
    ''' Mapped NVarChar(MAX) NOT NULL, so there is no length cap, but as with col_Name the setter
    ''' itself still accepts Nothing.
    ''' </summary>
    <Column(Storage:="_col_Value", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property


    ''' <summary>
    ''' The only string column here that the mapping allows to be NULL.
    ''' </summary>
    <Column(Storage:="_col_Description", DbType:="NVarChar(MAX)")> _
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
    ''' Nullable, so the row can hold no user until the submit hook stamps one; reassigning Nothing
    ''' over Nothing raises no events.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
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
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Builds new arguments on each call that carry the property name, unlike the shared nameless
    ''' ones used for PropertyChanging.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
