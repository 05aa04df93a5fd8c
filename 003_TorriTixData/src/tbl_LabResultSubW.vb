' Maps each row of dbo.tbl_LabResultSubWS to an object that LINQ to SQL can track and save. Each
' column property setter ignores a value equal to the current one. Otherwise it raises
' PropertyChanging, stores the field, then raises PropertyChanged with the property name. Four
' foreign-key IDs are paired with association properties that hold the related object. Once an
' association has been loaded or assigned, its ID setter throws, so a key should be changed
' through the association. The association setter keeps the raw ID field and the related object's
' child collection in step.
Imports Torritix.Common
Imports Torritix.Interop
Imports Torritix.Utility


''' <summary>
''' The table name comes from this attribute, not from the class name, so queries and inserts go to
''' dbo.tbl_LabResultSubWS.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_LabResultSubWS")> _
Public Class tbl_LabResultSubW
    Inherits EntityBase
    Implements Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' One shared instance is reused for every PropertyChanging raise. Its empty property name
    ''' means listeners learn only that some property is about to change, not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' This is the identity key. For a new object it stays at the Integer default 0 until an insert
    ''' is synced back.
    ''' </summary>
    Private _col_ID As Integer

    ''' <summary>
    ''' This is the parent key. It is written either through col_LabResultID or, directly, by the
    ''' tbl_LabResultW setter.
    ''' </summary>
    Private _col_LabResultID As Integer

    Private _col_LabAnalysisName As String

    Private _col_Value As Global.System.Nullable(Of Decimal)

    Private _col_UnitID As Global.System.Nullable(Of Integer)

    Private _col_ValueText As String

    Private _col_IsApproved As Boolean

    Private _col_LabInternalComment As String

    Private _col_LabResultComment As String

    Private _col_LabResultStatusEnumID As Global.System.Nullable(Of Integer)

    Private _col_AnswerDate As Global.System.Nullable(Of Date)

    Private _col_ReferenceValueLow As Global.System.Nullable(Of Decimal)

    Private _col_ReferenceValueHigh As Global.System.Nullable(Of Decimal)

    Private _col_ReferenceSignEnumID As Global.System.Nullable(Of Integer)

    Private _col_UserID As Global.System.Nullable(Of Integer)

    Private _col_SampleType As String

    ''' <summary>
    ''' This backs the association on col_LabResultStatusEnumID. _tbl_EnumValue1 points to the same
    ''' entity type but through col_ReferenceSignEnumID, so the two are told apart only by their
    ''' key.
    ''' </summary>
    Private _tbl_EnumValue As Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)

    Private _tbl_EnumValue1 As Global.System.Data.Linq.EntityRef(Of tbl_EnumValue)

    Private _tbl_Unit As Global.System.Data.Linq.EntityRef(Of tbl_Unit)

    Private _tbl_LabResultW As Global.System.Data.Linq.EntityRef(Of tbl_LabResultW)

    ''' <summary>
    ''' This override hands EntityBase the identity value, so it returns 0 for an object whose
    ''' insert has not been synced yet.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Each EntityRef is a structure. Converting Nothing to it yields its default, which has no
    ''' loaded or assigned value, so the matching ID setters are allowed until an association is
    ''' set.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_EnumValue = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_EnumValue))
        Me._tbl_EnumValue1 = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_EnumValue))
        Me._tbl_Unit = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_Unit))
        Me._tbl_LabResultW = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_LabResultW))
    End Sub

    ''' <summary>
    ''' AutoSync OnInsert makes LINQ to SQL read the generated identity back into _col_ID after the
    ''' row is inserted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' With this equality guard, assigning the current value raises no events, so the
            ' tracker does not see a change.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabResultID", DbType:="Int NOT NULL")> _
    Public Property col_LabResultID() As Integer
        Get
            Return Me._col_LabResultID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_LabResultID = value) = False) Then
                ' Once the parent object has been loaded or assigned, the key belongs to the
                ' association. For example, after tbl_LabResultW is set to a result with col_ID 7,
                ' assigning 8 here throws, while assigning 7 is a silent no-op because of the
                ' guard above.
                If Me._tbl_LabResultW.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabResultID = value
                Me.SendPropertyChanged("col_LabResultID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False only describes the NOT NULL column. The setter itself accepts Nothing, and
    ''' the database rejects it when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabAnalysisName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_LabAnalysisName() As String
        Get
            Return Me._col_LabAnalysisName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals handles Nothing on either side. Nothing and an empty string
            ' count as different, so changing one to the other raises both events.
            If (String.Equals(Me._col_LabAnalysisName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabAnalysisName = value
                Me.SendPropertyChanged("col_LabAnalysisName")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Value", DbType:="Decimal(18,5)")> _
    Public Property col_Value() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            ' Nullable.Equals treats two empty values as equal, and decimal equality ignores
            ' scale. So replacing 1.5 with 1.50 raises nothing, while replacing an empty value
            ' with 0 does raise the events.
            If (Me._col_Value.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnitID", DbType:="Int")> _
    Public Property col_UnitID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UnitID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_UnitID.Equals(value) = False) Then
                ' This is the same lock as on col_LabResultID. Once tbl_Unit has been loaded or
                ' assigned, the unit is changed through that property instead.
                If Me._tbl_Unit.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UnitID = value
                Me.SendPropertyChanged("col_UnitID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValueText", DbType:="NVarChar(100)")> _
    Public Property col_ValueText() As String
        Get
            Return Me._col_ValueText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ValueText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ValueText = value
                Me.SendPropertyChanged("col_ValueText")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsApproved", DbType:="Bit NOT NULL")> _
    Public Property col_IsApproved() As Boolean
        Get
            Return Me._col_IsApproved
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsApproved = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsApproved = value
                Me.SendPropertyChanged("col_IsApproved")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabInternalComment", DbType:="NVarChar(MAX)")> _
    Public Property col_LabInternalComment() As String
        Get
            Return Me._col_LabInternalComment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LabInternalComment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabInternalComment = value
                Me.SendPropertyChanged("col_LabInternalComment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabResultComment", DbType:="NVarChar(MAX)")> _
    Public Property col_LabResultComment() As String
        Get
            Return Me._col_LabResultComment
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LabResultComment, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LabResultComment = value
                Me.SendPropertyChanged("col_LabResultComment")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LabResultStatusEnumID", DbType:="Int")> _
    Public Property col_LabResultStatusEnumID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_LabResultStatusEnumID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_LabResultStatusEnumID.Equals(value) = False) Then
                ' Status IDs are locked once the tbl_EnumValue association holds a loaded or
                ' assigned value.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabResultStatusEnumID = value
                Me.SendPropertyChanged("col_LabResultStatusEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnswerDate", DbType:="DateTime")> _
    Public Property col_AnswerDate() As Global.System.Nullable(Of Date)
        Get
            Return Me._col_AnswerDate
        End Get
        Set(ByVal value As Global.System.Nullable(Of Date))
            If (Me._col_AnswerDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AnswerDate = value
                Me.SendPropertyChanged("col_AnswerDate")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The low and high bounds are stored independently. Neither setter reads the other bound.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceValueLow", DbType:="Decimal(18,5)")> _
    Public Property col_ReferenceValueLow() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._col_ReferenceValueLow
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._col_ReferenceValueLow.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReferenceValueLow = value
                Me.SendPropertyChanged("col_ReferenceValueLow")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceValueHigh", DbType:="Decimal(18,5)")> _
    Public Property col_ReferenceValueHigh() As Global.System.Nullable(Of Decimal)
        Get
            Return Me._col_ReferenceValueHigh
        End Get
        Set(ByVal value As Global.System.Nullable(Of Decimal))
            If (Me._col_ReferenceValueHigh.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ReferenceValueHigh = value
                Me.SendPropertyChanged("col_ReferenceValueHigh")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReferenceSignEnumID", DbType:="Int")> _
    Public Property col_ReferenceSignEnumID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_ReferenceSignEnumID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            If (Me._col_ReferenceSignEnumID.Equals(value) = False) Then
                ' The reference sign ID is guarded by _tbl_EnumValue1, not _tbl_EnumValue,
                ' matching the second association.
                If Me._tbl_EnumValue1.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ReferenceSignEnumID = value
                Me.SendPropertyChanged("col_ReferenceSignEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Global.System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Global.System.Nullable(Of Integer))
            ' No association in this class uses col_UserID, so this setter has no lock and can be
            ' changed at any time.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SampleType", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_SampleType() As String
        Get
            Return Me._col_SampleType
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SampleType, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SampleType = value
                Me.SendPropertyChanged("col_SampleType")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_LabResultSubW", Storage:="_tbl_EnumValue", ThisKey:="col_LabResultStatusEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            ' The setter runs when the target differs, or when the reference was never loaded or
            ' assigned. Assigning Nothing the first time therefore still marks the reference as
            ' assigned, which locks col_LabResultStatusEnumID.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old object is detached first. Entity is cleared before removing this row
                ' from the old object's collection. If that removal sets this property back to
                ' Nothing, the previous value and the reference state then match the guard above,
                ' so the nested call does nothing.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_LabResultSubWs.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabResultSubWs.Add(Me)
                    ' The key field is written directly, skipping the col_ setter, which would now
                    ' throw. No change event is raised for the ID column itself. For example, an
                    ' enum value with col_ID 12 leaves _col_LabResultStatusEnumID at 12.
                    Me._col_LabResultStatusEnumID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    ' Clearing the association empties the nullable key, so the column is saved as
                    ' NULL.
                    Me._col_LabResultStatusEnumID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_EnumValue_tbl_LabResultSubW1", Storage:="_tbl_EnumValue1", ThisKey:="col_ReferenceSignEnumID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_EnumValue1() As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue1.Entity
        End Get
        Set(ByVal value As tbl_EnumValue)
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue1.Entity
            ' This follows the same detach, attach and key-copy order as tbl_EnumValue, but uses
            ' the tbl_LabResultSubWs1 collection on the related object. The second association
            ' thus keeps a separate child list.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_EnumValue1.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_EnumValue1.Entity = Nothing
                    previousValue.tbl_LabResultSubWs1.Remove(Me)
                End If
                Me._tbl_EnumValue1.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabResultSubWs1.Add(Me)
                    ' Here the key copy fills the reference sign column, not the status column,
                    ' even though both associations target the same type.
                    Me._col_ReferenceSignEnumID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_ReferenceSignEnumID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_EnumValue1")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_LabResultSubW", Storage:="_tbl_Unit", ThisKey:="col_UnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Unit() As tbl_Unit
        Get
            Return Me._tbl_Unit.Entity
        End Get
        Set(ByVal value As tbl_Unit)
            Dim previousValue As tbl_Unit = Me._tbl_Unit.Entity
            ' The unit association follows the same steps. Assigning a unit with col_ID 3 removes
            ' this row from the old unit's list, adds it to the new unit's list and sets
            ' _col_UnitID to 3.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Unit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_Unit.Entity = Nothing
                    previousValue.tbl_LabResultSubWs.Remove(Me)
                End If
                Me._tbl_Unit.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabResultSubWs.Add(Me)
                    Me._col_UnitID = New Global.System.Nullable(Of Integer)(value.col_ID)
                Else
                    Me._col_UnitID = New Global.System.Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_Unit")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_LabResultW_tbl_LabResultSubW", Storage:="_tbl_LabResultW", ThisKey:="col_LabResultID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_LabResultW() As tbl_LabResultW
        Get
            Return Me._tbl_LabResultW.Entity
        End Get
        Set(ByVal value As tbl_LabResultW)
            Dim previousValue As tbl_LabResultW = Me._tbl_LabResultW.Entity
            ' The parent association uses the same guard. The key it writes is a plain Integer,
            ' not a nullable.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_LabResultW.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_LabResultW.Entity = Nothing
                    ' The row is removed from the previous parent's tbl_LabResultSubWs before
                    ' being added to the new one, so moving it between parents leaves it in only
                    ' one list.
                    previousValue.tbl_LabResultSubWs.Remove(Me)
                End If
                Me._tbl_LabResultW.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabResultSubWs.Add(Me)
                    ' The copy is taken from the parent's col_ID when the setter runs. If the
                    ' parent is new and not yet inserted, that is its current value, 0 until its
                    ' identity is synced.
                    Me._col_LabResultID = value.col_ID
                Else
                    ' The key is not nullable, so detaching from a parent stores 0 rather than an
                    ' empty value.
                    Me._col_LabResultID = 0
                End If
                ' Listeners receive the association name, not col_LabResultID, even though the key
                ' field changed too.
                Me.SendPropertyChanged("tbl_LabResultW")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' PropertyChangingEvent is the backing field VB generates for the event. The event is raised
    ''' only when something has subscribed, and it always uses the shared empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Each raise gets fresh arguments carrying the given name. Setters pass their own property
    ''' name, and association setters pass the association name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
