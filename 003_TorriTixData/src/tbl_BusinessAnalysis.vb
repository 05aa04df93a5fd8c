' Maps one row of the dbo.tbl_BusinessAnalysis table to an object for LINQ to SQL, holding a name,
' a description, two layout texts, a parent node number, a date, an optional user and a shared
' flag. Each property setter compares the new value with its backing field and acts only when they
' differ: it raises PropertyChanging, writes the field, then raises PropertyChanged with the
' property name. That order lets a change tracker listening to PropertyChanging see the old values
' before any field moves. GetID exposes the primary key to the EntityBase contract.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_BusinessAnalysis")> _
Public Class tbl_BusinessAnalysis
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    Private _col_ID As Integer
    Private _col_Name As String
    Private _col_Description As String
    Private _col_LayoutDefinition As String
    Private _col_ChartLayoutDefinition As String
    Private _col_ParentNodeID As Integer
    Private _col_RDate As Date
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Shared As Boolean
    ''' <summary>
    ''' One shared instance with an empty property name serves every PropertyChanging notification,
    ''' so nothing is allocated per change. Listeners learn that something is about to change, not
    ''' which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)
    ''' <summary>
    ''' Returns col_ID, which stays 0 on a new object until an insert is submitted and the
    ''' database-assigned identity is copied back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database assigns this value on insert and
    ''' LINQ to SQL reads it back into _col_ID afterwards.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the value already held raises no events, so the object is not marked as
            ' changed. For example, setting 5 over 5 does nothing, while setting 6 over 5 fires
            ' both events.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    <Column(Storage:="_col_Name", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            ' String.Equals is ordinal and case-sensitive, so "Sales" replacing "sales" counts as
            ' a change. Nothing replacing Nothing does not, but Nothing replacing an empty string
            ' does.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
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
    ''' The setter itself accepts Nothing; the NOT NULL rule comes from the mapping and the
    ''' database, not from this code.
    ''' </summary>
    <Column(Storage:="_col_LayoutDefinition", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property col_LayoutDefinition() As String
        Get
            Return Me._col_LayoutDefinition
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LayoutDefinition, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LayoutDefinition = value
                Me.SendPropertyChanged("col_LayoutDefinition")
            End If
        End Set
    End Property
    <Column(Storage:="_col_ChartLayoutDefinition", DbType:="NVarChar(MAX)")> _
    Public Property col_ChartLayoutDefinition() As String
        Get
            Return Me._col_ChartLayoutDefinition
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ChartLayoutDefinition, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ChartLayoutDefinition = value
                Me.SendPropertyChanged("col_ChartLayoutDefinition")
            End If
        End Set
    End Property
    <Column(Storage:="_col_ParentNodeID", DbType:="Int NOT NULL")> _
    Public Property col_ParentNodeID() As Integer
        Get
            Return Me._col_ParentNodeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ParentNodeID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ParentNodeID = value
                Me.SendPropertyChanged("col_ParentNodeID")
            End If
        End Set
    End Property
    ''' <summary>
    ''' The SQL date type keeps only the calendar day, so a time part set here does not survive a
    ''' round trip to the database.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="Date NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' The <> comparison includes the time of day, so two values on the same day at
            ' different times still count as a change.
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing versus 0 as
            ' different, so changing a user ID from 0 to Nothing raises events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    <Column(Storage:="_col_Shared", DbType:="Bit NOT NULL")> _
    Public Property col_Shared() As Boolean
        Get
            Return Me._col_Shared
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Shared = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Shared = value
                Me.SendPropertyChanged("col_Shared")
            End If
        End Set
    End Property
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' Called before each field write. The null check skips raising the event when nobody has
    ''' subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    ''' <summary>
    ''' Raised after the field write with the changed property's name, so bound listeners can
    ''' refresh just that value.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
