' Maps one row of dbo.tbl_LabResultSub to an object that LINQ to SQL can load, track and write
' back. The row holds a lab analysis value, its reference range, comments and an approval flag.
' Each column property raises PropertyChanging before a real change and PropertyChanged after it,
' which lets a DataContext listening to these events record original values. Four EntityRef fields
' link the row to a parent tbl_LabResult, a tbl_Unit and two separate tbl_EnumValue rows. Each
' association setter keeps its foreign-key field and the parent's child collection in step. Once a
' reference is loaded or assigned, its key can only be changed through the association property,
' because the key setter then throws.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_LabResultSub")> _
Public Class tbl_LabResultSub
	Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Assigning Nothing to each EntityRef structure resets it to its default: an empty reference
    ''' with no loaded or assigned value. While a reference is in that state, the guarded key
    ''' setters below accept changes.
    ''' </summary>
    Public Sub New()
        Me._tbl_EnumValue = Nothing
        Me._tbl_EnumValue1 = Nothing
        Me._tbl_LabResult = Nothing
        Me._tbl_Unit = Nothing
    End Sub

    Private _col_ID As Integer

    ''' <summary>
    ''' Non-nullable foreign key to tbl_LabResult. The tbl_LabResult setter keeps it in step with
    ''' _tbl_LabResult by writing this field directly.
    ''' </summary>
    Private _col_LabResultID As Integer

    Private _col_LabAnalysisName As String

    Private _col_Value As System.Nullable(Of Decimal)

    Private _col_UnitID As System.Nullable(Of Integer)

    Private _col_ValueText As String

    Private _col_IsApproved As Boolean

    Private _col_LabInternalComment As String

    Private _col_LabResultComment As String

    ''' <summary>
    ''' Key into tbl_EnumValue for the result status. It pairs with _tbl_EnumValue, not
    ''' _tbl_EnumValue1.
    ''' </summary>
    Private _col_LabResultStatusEnumID As System.Nullable(Of Integer)

    Private _col_AnswerDate As System.Nullable(Of Date)

    Private _col_ReferenceValueLow As System.Nullable(Of Decimal)

    Private _col_ReferenceValueHigh As System.Nullable(Of Decimal)

    ''' <summary>
    ''' Second key into tbl_EnumValue, for the reference sign. It pairs with _tbl_EnumValue1 and the
    ''' parent's tbl_LabResultSubs1 collection.
    ''' </summary>
    Private _col_ReferenceSignEnumID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_SampleType As String

    ''' <summary>
    ''' Reference for the status association. tbl_EnumValue has two child collections pointing back
    ''' to this class, and this reference must stay paired with tbl_LabResultSubs.
    ''' </summary>
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue1 As EntityRef(Of tbl_EnumValue)

    Private _tbl_LabResult As EntityRef(Of tbl_LabResult)

    Private _tbl_Unit As EntityRef(Of tbl_Unit)

    ''' <summary>
    ''' Identity primary key, filled by the database. With AutoSync.OnInsert it is read back into
    ''' this property after the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Integer comparison with '='. Only a different value raises the notifications and is
            ' stored; assigning the same number does nothing.
            If ((Me._col_ID = Value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = Value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LabResultID", DbType:="Int NOT NULL")> _
    Public Property col_LabResultID() As Integer
        Get
            Return Me._col_LabResultID
        End Get
        Set
            If ((Me._col_LabResultID = Value) _
                        = False) Then
                ' Once _tbl_LabResult holds a loaded or assigned parent, changing the raw key
                ' would let key and entity disagree, so the setter throws
                ' ForeignKeyReferenceAlreadyHasValueException. Assign tbl_LabResult instead, which
                ' updates this field itself.
                If Me._tbl_LabResult.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                ' PropertyChanging fires before the field is overwritten, so a listener can still
                ' read the old value.
                Me.SendPropertyChanging()
                Me._col_LabResultID = Value
                Me.SendPropertyChanged("col_LabResultID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Declared NOT NULL with CanBeNull:=False, so the property must hold a string rather than
    ''' Nothing before the row is submitted.
    ''' </summary>
    <Column(Storage:="_col_LabAnalysisName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_LabAnalysisName() As String
        Get
            Return Me._col_LabAnalysisName
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally. For
            ' example, changing "ALT" to "alt" counts as a change and raises both events.
            If (String.Equals(Me._col_LabAnalysisName, Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabAnalysisName = Value
                Me.SendPropertyChanged("col_LabAnalysisName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Decimal(18,5) keeps five fractional digits in the database. The setter compares with
    ''' Nullable.Equals, so Nothing to Nothing raises no events, while Nothing to 0 does.
    ''' </summary>
    <Column(Storage:="_col_Value", DbType:="Decimal(18,5)")> _
    Public Property col_Value() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Value
        End Get
        Set
            If (Me._col_Value.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = Value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UnitID", DbType:="Int")> _
    Public Property col_UnitID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UnitID
        End Get
        Set
            If (Me._col_UnitID.Equals(Value) = False) Then
                ' Same guard as col_LabResultID, tied to the tbl_Unit reference. Nothing is an
                ' allowed value here because the column is nullable.
                If Me._tbl_Unit.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UnitID = Value
                Me.SendPropertyChanged("col_UnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ValueText", DbType:="NVarChar(100)")> _
    Public Property col_ValueText() As String
        Get
            Return Me._col_ValueText
        End Get
        Set
            If (String.Equals(Me._col_ValueText, Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ValueText = Value
                Me.SendPropertyChanged("col_ValueText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsApproved", DbType:="Bit NOT NULL")> _
    Public Property col_IsApproved() As Boolean
        Get
            Return Me._col_IsApproved
        End Get
        Set
            If ((Me._col_IsApproved = Value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsApproved = Value
                Me.SendPropertyChanged("col_IsApproved")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LabInternalComment", DbType:="NVarChar(MAX)")> _
    Public Property col_LabInternalComment() As String
        Get
            Return Me._col_LabInternalComment
        End Get
        Set
            If (String.Equals(Me._col_LabInternalComment, Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabInternalComment = Value
                Me.SendPropertyChanged("col_LabInternalComment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LabResultComment", DbType:="NVarChar(MAX)")> _
    Public Property col_LabResultComment() As String
        Get
            Return Me._col_LabResultComment
        End Get
        Set
            If (String.Equals(Me._col_LabResultComment, Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabResultComment = Value
                Me.SendPropertyChanged("col_LabResultComment")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LabResultStatusEnumID", DbType:="Int")> _
    Public Property col_LabResultStatusEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_LabResultStatusEnumID
        End Get
        Set
            If (Me._col_LabResultStatusEnumID.Equals(Value) = False) Then
                ' Guarded by _tbl_EnumValue, the status association. The reference-sign key below
                ' is guarded by _tbl_EnumValue1 instead.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabResultStatusEnumID = Value
                Me.SendPropertyChanged("col_LabResultStatusEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AnswerDate", DbType:="DateTime")> _
    Public Property col_AnswerDate() As System.Nullable(Of Date)
        Get
            Return Me._col_AnswerDate
        End Get
        Set
            If (Me._col_AnswerDate.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnswerDate = Value
                Me.SendPropertyChanged("col_AnswerDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The low and high ends of the reference range are independent nullable columns, and neither
    ''' setter compares one with the other.
    ''' </summary>
    <Column(Storage:="_col_ReferenceValueLow", DbType:="Decimal(18,5)")> _
    Public Property col_ReferenceValueLow() As System.Nullable(Of Decimal)
        Get
            Return Me._col_ReferenceValueLow
        End Get
        Set
            If (Me._col_ReferenceValueLow.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReferenceValueLow = Value
                Me.SendPropertyChanged("col_ReferenceValueLow")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReferenceValueHigh", DbType:="Decimal(18,5)")> _
    Public Property col_ReferenceValueHigh() As System.Nullable(Of Decimal)
        Get
            Return Me._col_ReferenceValueHigh
        End Get
        Set
            If (Me._col_ReferenceValueHigh.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReferenceValueHigh = Value
                Me.SendPropertyChanged("col_ReferenceValueHigh")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ReferenceSignEnumID", DbType:="Int")> _
    Public Property col_ReferenceSignEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ReferenceSignEnumID
        End Get
        Set
            If (Me._col_ReferenceSignEnumID.Equals(Value) = False) Then
                If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReferenceSignEnumID = Value
                Me.SendPropertyChanged("col_ReferenceSignEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike the other Int keys in this class, col_UserID has no association and no reference
    ''' guard, so it can be set at any time.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = Value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL with CanBeNull:=False, like col_LabAnalysisName, so it needs a string before
    ''' submit.
    ''' </summary>
    <Column(Storage:="_col_SampleType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_SampleType() As String
        Get
            Return Me._col_SampleType
        End Get
        Set
            If (String.Equals(Me._col_SampleType, Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SampleType = Value
                Me.SendPropertyChanged("col_SampleType")
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultSub", Storage:="_tbl_EnumValue", ThisKey:="col_LabResultStatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set
            ' Reading Entity captures the current parent before anything changes, so the row can
            ' be detached from that parent's collection.
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' The body runs when the value differs, or when nothing has been loaded or assigned
            ' yet. So even a first assignment of Nothing marks the reference as assigned and
            ' clears the key.
            If ((Object.Equals(previousValue, Value) = False) _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before Remove, so this row no longer points at the
                    ' old parent while that parent's collection is updated.
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_LabResultSubs.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = Value
                If (Not (Value) Is Nothing) Then
                    ' The new parent's collection gains this row, then the key is copied from the
                    ' parent's col_ID. Writing the field directly avoids the key setter, which
                    ' would now throw because the reference holds an assigned value.
                    Value.tbl_LabResultSubs.Add(Me)
                    Me._col_LabResultStatusEnumID = Value.col_ID
                Else
                    ' Removing the status leaves col_LabResultStatusEnumID as Nothing, which the
                    ' nullable Int column accepts.
                    Me._col_LabResultStatusEnumID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property

    <Association(Name:="tbl_EnumValue_tbl_LabResultSub1", Storage:="_tbl_EnumValue1", ThisKey:="col_ReferenceSignEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue1() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue1.Entity
        End Get
        Set
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
            If ((Object.Equals(previousValue, Value) = False) _
                        OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue1.Entity = Nothing
                    ' Uses tbl_LabResultSubs1, the parent's second collection. A row whose status
                    ' and reference sign are the same tbl_EnumValue therefore appears once in each
                    ' of that parent's two collections.
                    previousValue.tbl_LabResultSubs1.Remove(Me)
                End If
                Me._tbl_EnumValue1.Entity = Value
                If (Not (Value) Is Nothing) Then
                    Value.tbl_LabResultSubs1.Add(Me)
                    ' Copies the parent's col_ID into col_ReferenceSignEnumID, bypassing that
                    ' property's guarded setter.
                    Me._col_ReferenceSignEnumID = Value.col_ID
                Else
                    Me._col_ReferenceSignEnumID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_EnumValue1")
            End If
        End Set
    End Property

    <Association(Name:="tbl_LabResult_tbl_LabResultSub", Storage:="_tbl_LabResult", ThisKey:="col_LabResultID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_LabResult() As tbl_LabResult
        Get
            Return Me._tbl_LabResult.Entity
        End Get
        Set
            Dim previousValue As tbl_LabResult = Me._tbl_LabResult.Entity
            If ((Object.Equals(previousValue, Value) = False) _
                        OrElse (Me._tbl_LabResult.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_LabResult.Entity = Nothing
                    previousValue.tbl_LabResultSubs.Remove(Me)
                End If
                Me._tbl_LabResult.Entity = Value
                If (Not (Value) Is Nothing) Then
                    Value.tbl_LabResultSubs.Add(Me)
                    ' Assigning a tbl_LabResult whose col_ID is 42 sets col_LabResultID to 42
                    ' without going through the guarded setter.
                    Me._col_LabResultID = Value.col_ID
                Else
                    ' col_LabResultID is a non-nullable Integer, so detaching the parent sets it
                    ' to 0 rather than Nothing. A row submitted in that state carries key 0.
                    Me._col_LabResultID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_LabResult")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Unit_tbl_LabResultSub", Storage:="_tbl_Unit", ThisKey:="col_UnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Unit() As tbl_Unit
        Get
            Return Me._tbl_Unit.Entity
        End Get
        Set
            Dim previousValue As tbl_Unit = Me._tbl_Unit.Entity
            If ((Object.Equals(previousValue, Value) = False) _
                        OrElse (Me._tbl_Unit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Unit.Entity = Nothing
                    previousValue.tbl_LabResultSubs.Remove(Me)
                End If
                Me._tbl_Unit.Entity = Value
                If (Not (Value) Is Nothing) Then
                    ' Same detach-and-attach sequence for the unit. Assigning Nothing clears
                    ' col_UnitID to Nothing instead.
                    Value.tbl_LabResultSubs.Add(Me)
                    Me._col_UnitID = Value.col_ID
                Else
                    Me._col_UnitID = CType(Nothing, System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Unit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared args instance is reused for every PropertyChanging raise, so this event
    ''' doesn't identify the property. The PropertyChanged event that follows names it.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Checks the event's backing delegate, PropertyChangingEvent, so the event is raised only when
    ''' at least one handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Creates new args on each call, carrying the name passed by the setter, for example
    ''' "col_Value", or "tbl_Unit" for an association change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
