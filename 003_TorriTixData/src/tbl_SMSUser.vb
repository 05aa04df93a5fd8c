' Maps one row of the dbo.tbl_SMSUser table for LINQ to SQL, holding an SMS headline and message
' plus a required link to a tbl_User row through col_MobileUserID. Each column setter follows one
' pattern: it does nothing when the value is unchanged, and otherwise raises PropertyChanging,
' stores the field and raises PropertyChanged with the property name, so a change tracker sees the
' old state first. The tbl_User association and the col_MobileUserID key share state. Assigning
' the association rewrites the key, and the key cannot be set directly once the association holds
' a value.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel


<Table(Name:="dbo.tbl_SMSUser")> _
Public Class tbl_SMSUser
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' One shared args object with no property name is reused for every PropertyChanging event of
    ''' every instance, so handlers of that event cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_MobileUserID As Integer

    Private _col_SMSHeadline As String

    Private _col_SMSMessage As String

    ''' <summary>
    ''' Holds the related tbl_User. The constructor creates it empty, so HasLoadedOrAssignedValue
    ''' starts False and the key setter stays usable until a user is loaded or assigned.
    ''' </summary>
    Private _tbl_User As EntityRef(Of tbl_User)

    Public Sub New()
        MyBase.New()
        Me._tbl_User = New EntityRef(Of tbl_User)()
    End Sub

    ''' <summary>
    ''' The database generates this identity value. LINQ to SQL does not send it on insert, and
    ''' AutoSync.OnInsert reads the generated value back into the object afterwards.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True,
           IsDbGenerated:=True)> _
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

    <Column(Storage:="_col_MobileUserID", DbType:="Int NOT NULL")> _
    Public Property col_MobileUserID() As Integer
        Get
            Return Me._col_MobileUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_MobileUserID = value) = False) Then
                ' Once the association has been loaded or assigned, the key may only change
                ' through the tbl_User property; setting it directly throws, so the key and the
                ' reference cannot disagree.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MobileUserID = value
                Me.SendPropertyChanged("col_MobileUserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter checks neither Nothing nor the 20-character limit; those rules exist only in the
    ''' column mapping.
    ''' </summary>
    <Column(Storage:="_col_SMSHeadline", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False)> _
    Public Property col_SMSHeadline() As String
        Get
            Return Me._col_SMSHeadline
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SMSHeadline, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SMSHeadline = value
                Me.SendPropertyChanged("col_SMSHeadline")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SMSMessage", DbType:="NVarChar(320) NOT NULL", CanBeNull:=False)> _
    Public Property col_SMSMessage() As String
        Get
            Return Me._col_SMSMessage
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SMSMessage, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SMSMessage = value
                Me.SendPropertyChanged("col_SMSMessage")
            End If
        End Set
    End Property

    <Association(Name:="tbl_User_tbl_SMSUser", Storage:="_tbl_User", ThisKey:="col_MobileUserID", OtherKey:="col_ID",
        IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            ' The second test lets the first assignment run even when the new value equals the
            ' current Nothing, which marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The reference is cleared before this row is removed from the old user's
                ' tbl_SMSUsers, so during that removal this side already reports no user.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_SMSUsers.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SMSUsers.Add(Me)
                    ' Example: assigning a user whose col_ID is 5 sets the key to 5 by writing the
                    ' field directly, which bypasses the foreign-key guard in col_MobileUserID.
                    ' Assigning Nothing resets the key to 0.
                    Me._col_MobileUserID = value.col_ID
                Else
                    Me._col_MobileUserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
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
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
