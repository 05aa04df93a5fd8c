' Maps rows of dbo.tbl_Address to objects for LINQ to SQL, with one property per column and a
' reference property for the related zip code row. Each column setter compares the new value with
' the stored one. Only when the value differs does it raise PropertyChanging, store the value and
' raise PropertyChanged with the property name, so a change tracker can record original values
' before an edit. The zip code key and the zip code reference are kept in step: the reference
' setter rewrites the key field, and the key setter refuses a change once the reference is loaded
' or assigned.
Imports Torritix.Business.Rules
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_Address")>
Partial Public Class tbl_Address
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Backing field for the identity primary key; it keeps its default until the database
    ''' generates a value and AutoSync copies it back on insert.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Address As String
    Private _col_Name As String
    Private _col_Comment As String
    Private _col_CustomerID As Nullable(Of Integer)
    Private _col_ZipCodeID As Nullable(Of Integer)
    ''' <summary>
    ''' Holder for the related zip code row; its key is stored separately in _col_ZipCodeID, and the
    ''' tbl_ZipCode setter updates both together.
    ''' </summary>
    Private _tbl_ZipCode As EntityRef(Of tbl_ZipCode)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so no object is allocated per change; listeners cannot tell from it which property is about
    ''' to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Gives EntityBase callers the primary key; for a new row this is 0 until the insert fills
    ''' col_ID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Starts with an empty EntityRef, so HasLoadedOrAssignedValue is False and col_ZipCodeID
        ' can be set freely until a zip code is loaded or assigned.
        Me._tbl_ZipCode = CType(Nothing, EntityRef(Of tbl_ZipCode))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and treats Nothing and a number
            ' as different, so clearing an ID that is already empty raises no events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Address", DbType:="NVarChar(50)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(100)")>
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

    <Column(Storage:="_col_Comment", DbType:="NVarChar(1000)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CustomerID", DbType:="Int")>
    Public Property col_CustomerID() As Nullable(Of Integer)
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_CustomerID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ZipCodeID", DbType:="Int")>
    Public Property col_ZipCodeID() As Nullable(Of Integer)
        Get
            Return Me._col_ZipCodeID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ZipCodeID.Equals(value) = False) Then
                ' Once the reference holds a zip code, changing only the key would leave the two
                ' pointing at different rows, so the setter throws; change the zip code through
                ' tbl_ZipCode instead.
                If Me._tbl_ZipCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ZipCodeID = value
                Me.SendPropertyChanged("col_ZipCodeID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_ZipCode_tbl_Address", Storage:="_tbl_ZipCode", ThisKey:="col_ZipCodeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ZipCode() As tbl_ZipCode
        Get
            Return Me._tbl_ZipCode.Entity
        End Get
        Set(ByVal value As tbl_ZipCode)
            Dim previousValue As tbl_ZipCode = Me._tbl_ZipCode.Entity
            ' The block runs when the zip code differs, and also on the first assignment of any
            ' value, even Nothing, which marks the reference as assigned and blocks later direct
            ' key edits.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ZipCode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Example: moving from zip code A to B removes this address from A.tbl_Addresses,
                ' adds it to B.tbl_Addresses and sets _col_ZipCodeID to B.col_ID.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ZipCode.Entity = Nothing
                    previousValue.tbl_Addresses.Remove(Me)
                End If
                Me._tbl_ZipCode.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_Addresses.Add(Me)
                    ' Writes the backing field rather than col_ZipCodeID, whose setter would now
                    ' throw because the reference is assigned; no col_ZipCodeID change event is
                    ' raised.
                    Me._col_ZipCodeID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Assigning Nothing leaves the key empty (Nothing) rather than zero.
                    Me._col_ZipCodeID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_ZipCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called before each stored change; it does nothing when there are no subscribers.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Called after each stored change with the name of the property that changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
