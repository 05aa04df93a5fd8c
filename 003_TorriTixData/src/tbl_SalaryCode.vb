' Maps one row of dbo.tbl_SalaryCode to a LINQ to SQL entity with change notification, plus its
' links to child insemination rows and to other rows of the same table. Each column setter skips
' equal values, then raises PropertyChanging before the write and PropertyChanged after it, and a
' DataContext's change tracker listens to these events. The parent link is held twice, as the raw
' col_ParentID key and as the tbl_SalaryCode EntityRef. The tbl_SalaryCode setter and the attach
' and detach callbacks of both EntitySets keep the two sides and the key in step, so a parent's
' collection and a child's reference update each other.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_SalaryCode")>
Partial Public Class tbl_SalaryCode
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Backing fields named by each Column attribute's Storage. LINQ to SQL fills these directly
    ''' when it loads a row, so setters and their events run only for changes made in code.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_Comment As String
    Private _col_Fee As Decimal
    Private _col_Region As String
    Private _col_SalaryCode As String
    Private _col_SalaryCodeText As String
    Private _col_Species As String
    ''' <summary>
    ''' Nullable(Of Integer) fields match Int columns without NOT NULL, so a database NULL arrives
    ''' as Nothing rather than 0.
    ''' </summary>
    Private _col_UserID As Nullable(Of Integer)
    Private _col_DHP As Boolean
    Private _col_SeminTypeEnumID As Nullable(Of Integer)
    Private _col_SeminatorType As String
    Private _col_StandardProducerNo As String
    Private _col_Default As String
    Private _col_DHP2 As Boolean
    ''' <summary>
    ''' Raw parent key. Once _tbl_SalaryCode has a loaded or assigned value, only the tbl_SalaryCode
    ''' setter may change it.
    ''' </summary>
    Private _col_ParentID As Nullable(Of Integer)
    ''' <summary>
    ''' Rows of tbl_InseminationSalaryCode whose col_SalaryCodeID equals this row's col_ID.
    ''' </summary>
    Private _tbl_InseminationSalaryCodes As EntitySet(Of tbl_InseminationSalaryCode)
    ''' <summary>
    ''' Rows of this same table whose col_ParentID equals this row's col_ID.
    ''' </summary>
    Private _tbl_SalaryCodes As EntitySet(Of tbl_SalaryCode)
    ''' <summary>
    ''' This row's parent, matched by its col_ParentID against the parent's col_ID.
    ''' </summary>
    Private _tbl_SalaryCode As EntityRef(Of tbl_SalaryCode)

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every PropertyChanging event,
    ''' so raising it allocates nothing. Listeners learn only that some property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Sub New()
        MyBase.New()
        ' The attach and detach callbacks run whenever an item is added to or removed from the
        ' set, and they set the item's tbl_SalaryCode so the child side follows the collection.
        Me._tbl_InseminationSalaryCodes = New EntitySet(Of tbl_InseminationSalaryCode)(AddressOf Me.attach_tbl_InseminationSalaryCodes, AddressOf Me.detach_tbl_InseminationSalaryCodes)
        ' Child codes are kept in sync the same way: adding or removing one sets or clears its
        ' tbl_SalaryCode, and through that its col_ParentID.
        Me._tbl_SalaryCodes = New EntitySet(Of tbl_SalaryCode)(AddressOf Me.attach_tbl_SalaryCodes, AddressOf Me.detach_tbl_SalaryCodes)
        ' A default EntityRef holds no loaded or assigned value, so HasLoadedOrAssignedValue
        ' starts false and col_ParentID may be set directly until tbl_SalaryCode is touched.
        Me._tbl_SalaryCode = CType(Nothing, EntityRef(Of tbl_SalaryCode))
    End Sub

    ''' <summary>
    ''' Identity primary key produced by the database. AutoSync.OnInsert reads the generated value
    ''' back into _col_ID after an insert, so a new row's default of 0 is replaced once the row is
    ''' inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value returns without events, so the change tracker records no
            ' change for it.
            If ((Me._col_ID = value) = False) Then
                ' Raised before the field changes so a DataContext can capture the original values
                ' before any is overwritten. Every setter here keeps this order.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>
    Public Property col_Comment() As String
        Get
            Return Me._col_Comment
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats two Nothing values as equal and compares ordinally,
            ' so a change of letter case alone counts as a change.
            If (String.Equals(Me._col_Comment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money NOT NULL maps to a plain Decimal. Money keeps four decimal places, which Decimal holds
    ''' exactly.
    ''' </summary>
    <Column(Storage:="_col_Fee", DbType:="Money NOT NULL")>
    Public Property col_Fee() As Decimal
        Get
            Return Me._col_Fee
        End Get
        Set(ByVal value As Decimal)
            If ((Me._col_Fee = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Fee = value
                Me.SendPropertyChanged("col_Fee")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The next three text columns are NOT NULL in the schema and are marked CanBeNull:=False for
    ''' LINQ to SQL.
    ''' </summary>
    <Column(Storage:="_col_Region", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_Region() As String
        Get
            Return Me._col_Region
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Region, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Region = value
                Me.SendPropertyChanged("col_Region")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SalaryCode", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_SalaryCode() As String
        Get
            Return Me._col_SalaryCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SalaryCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SalaryCode = value
                Me.SendPropertyChanged("col_SalaryCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SalaryCodeText", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
    Public Property col_SalaryCodeText() As String
        Get
            Return Me._col_SalaryCodeText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SalaryCodeText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SalaryCodeText = value
                Me.SendPropertyChanged("col_SalaryCodeText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Species", DbType:="NVarChar(100)")>
    Public Property col_Species() As String
        Get
            Return Me._col_Species
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Species, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Species = value
                Me.SendPropertyChanged("col_Species")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable.Equals is true for two Nothing values and false when only one side has a
            ' value, so setting Nothing over 5 raises both events.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DHP", DbType:="Bit NOT NULL")>
    Public Property col_DHP() As Boolean
        Get
            Return Me._col_DHP
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_DHP = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DHP = value
                Me.SendPropertyChanged("col_DHP")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SeminTypeEnumID", DbType:="Int")>
    Public Property col_SeminTypeEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_SeminTypeEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SeminTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SeminTypeEnumID = value
                Me.SendPropertyChanged("col_SeminTypeEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SeminatorType", DbType:="NVarChar(50)")>
    Public Property col_SeminatorType() As String
        Get
            Return Me._col_SeminatorType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SeminatorType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SeminatorType = value
                Me.SendPropertyChanged("col_SeminatorType")
            End If
        End Set
    End Property

    <Column(Storage:="_col_StandardProducerNo", DbType:="NVarChar(50)")>
    Public Property col_StandardProducerNo() As String
        Get
            Return Me._col_StandardProducerNo
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_StandardProducerNo, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_StandardProducerNo = value
                Me.SendPropertyChanged("col_StandardProducerNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Single-character text column, with Nothing standing for NULL.
    ''' </summary>
    <Column(Storage:="_col_Default", DbType:="NVarChar(1)")>
    Public Property col_Default() As String
        Get
            Return Me._col_Default
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Default, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Default = value
                Me.SendPropertyChanged("col_Default")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DHP2", DbType:="Bit NOT NULL")>
    Public Property col_DHP2() As Boolean
        Get
            Return Me._col_DHP2
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_DHP2 = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DHP2 = value
                Me.SendPropertyChanged("col_DHP2")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ParentID", DbType:="Int")>
    Public Property col_ParentID() As Nullable(Of Integer)
        Get
            Return Me._col_ParentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_ParentID.Equals(value) = False) Then
                ' Once the parent entity is loaded or assigned, changing the raw key would
                ' leave tbl_SalaryCode pointing at a different row. The exception forces the change
                ' through tbl_SalaryCode, which updates both together.
                If Me._tbl_SalaryCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' One-to-many link to insemination rows, keyed on the child side's col_SalaryCodeID.
    ''' </summary>
    <Association(Name:="tbl_SalaryCode_tbl_InseminationSalaryCode", Storage:="_tbl_InseminationSalaryCodes", ThisKey:="col_ID", OtherKey:="col_SalaryCodeID")>
    Public Property tbl_InseminationSalaryCodes() As EntitySet(Of tbl_InseminationSalaryCode)
        Get
            Return Me._tbl_InseminationSalaryCodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_InseminationSalaryCode))
            ' Assign replaces the set's contents with those of value instead of swapping the
            ' EntitySet instance, so the callbacks wired in the constructor stay attached.
            Me._tbl_InseminationSalaryCodes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Shares its Name with the tbl_SalaryCode association below, which makes the two properties
    ''' opposite ends of one relation.
    ''' </summary>
    <Association(Name:="tbl_SalaryCode_tbl_SalaryCode", Storage:="_tbl_SalaryCodes", ThisKey:="col_ID", OtherKey:="col_ParentID")>
    Public Property tbl_SalaryCodes() As EntitySet(Of tbl_SalaryCode)
        Get
            Return Me._tbl_SalaryCodes
        End Get
        Set(ByVal value As EntitySet(Of tbl_SalaryCode))
            Me._tbl_SalaryCodes.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this as the side that holds the key column, col_ParentID.
    ''' </summary>
    <Association(Name:="tbl_SalaryCode_tbl_SalaryCode", Storage:="_tbl_SalaryCode", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_SalaryCode() As tbl_SalaryCode
        Get
            ' When the row is tracked by a DataContext with deferred loading, reading Entity can
            ' load the parent, after which col_ParentID can no longer be set directly.
            Return Me._tbl_SalaryCode.Entity
        End Get
        Set(ByVal value As tbl_SalaryCode)
            Dim previousValue As tbl_SalaryCode = Me._tbl_SalaryCode.Entity
            ' The second test lets an equal value through while nothing is loaded or assigned. On
            ' a new row, assigning Nothing runs the body, marks the reference assigned and sets
            ' col_ParentID to Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_SalaryCode.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) _
                            = False) Then
                    ' Entity is cleared before Remove. Remove calls detach, which sets tbl_SalaryCode =
                    ' Nothing again; that call now finds the values equal and already
                    ' assigned, so it stops instead of recursing.
                    Me._tbl_SalaryCode.Entity = Nothing
                    ' Removing this row from the old parent's children keeps that collection
                    ' consistent with the new parent.
                    previousValue.tbl_SalaryCodes.Remove(Me)
                End If
                Me._tbl_SalaryCode.Entity = value
                If ((value Is Nothing) _
                            = False) Then
                    ' Add calls attach, which sets tbl_SalaryCode = value; Entity already equals value,
                    ' so that inner call does nothing.
                    value.tbl_SalaryCodes.Add(Me)
                    ' The field is written directly because the col_ParentID setter would now
                    ' throw, since the reference has a value. No col_ParentID notification is
                    ' raised. For example, a parent with col_ID 7 gives col_ParentID 7, while an
                    ' unsaved parent still holding 0 gives 0.
                    Me._col_ParentID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the parent also clears the key, so the row is saved with NULL in
                    ' col_ParentID.
                    Me._col_ParentID = New Nullable(Of Integer)()
                End If
                ' A single notification names the navigation property and covers both the
                ' reference change and the key change.
                Me.SendPropertyChanged("tbl_SalaryCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Overridable, so a subclass can add behaviour around notifications. The column setters, the
    ''' tbl_SalaryCode setter and the four callbacks all route their notifications through these two
    ''' methods.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Allocates new args on each call because each carries the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Runs when an insemination row is added to the set. Raising PropertyChanging here reports
    ''' this code as changing before the child is pointed at it.
    ''' </summary>
    Private Sub attach_tbl_InseminationSalaryCodes(ByVal entity As tbl_InseminationSalaryCode)
        Me.SendPropertyChanging()
        entity.tbl_SalaryCode = Me
    End Sub

    ''' <summary>
    ''' Runs when an insemination row is removed from the set, leaving that row without a link to
    ''' this code.
    ''' </summary>
    Private Sub detach_tbl_InseminationSalaryCodes(ByVal entity As tbl_InseminationSalaryCode)
        Me.SendPropertyChanging()
        entity.tbl_SalaryCode = Nothing
    End Sub

    ''' <summary>
    ''' Also raises PropertyChanging on this parent, so the parent is reported as changing when its
    ''' child collection gains an item.
    ''' </summary>
    Private Sub attach_tbl_SalaryCodes(ByVal entity As tbl_SalaryCode)
        Me.SendPropertyChanging()
        ' Setting tbl_SalaryCode also writes the child's col_ParentID from this code's col_ID.
        entity.tbl_SalaryCode = Me
    End Sub

    ''' <summary>
    ''' Runs inside tbl_SalaryCodes.Remove, including the Remove that happens when a child switches
    ''' parents.
    ''' </summary>
    Private Sub detach_tbl_SalaryCodes(ByVal entity As tbl_SalaryCode)
        Me.SendPropertyChanging()
        ' Setting tbl_SalaryCode to Nothing also clears the child's col_ParentID.
        entity.tbl_SalaryCode = Nothing
    End Sub
End Class
