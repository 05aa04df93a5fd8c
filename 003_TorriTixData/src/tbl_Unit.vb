' Maps two LINQ to SQL entities: a unit row, and its per-language translation rows that also link
' to a country by language code. The unit owns four child EntitySets, and their attach and detach
' callbacks set or clear each child's tbl_Unit reference. The translation's reference setters keep
' both ends of each association and the matching key column in step. Every column setter raises
' PropertyChanging before a write and PropertyChanged after it, and only when the value actually
' differs. col_LocalizedUnit reads the loaded translations and picks the one for the configured
' language.
Imports System.ComponentModel
Imports System.Data.Linq
Imports Torritix.AppConfig

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Unit")>
Partial Public Class tbl_Unit
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged
    ''' <summary>
    ''' Primary key backing field. It is generated by the database, and AutoSync.OnInsert copies the
    ''' new identity value back here after an insert.
    ''' </summary>
    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_pvRef As String

    Private _col_UnitTypeEnumID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Child collections. They are created once in the constructor with callbacks and are never
    ''' replaced, because the setters below use Assign.
    ''' </summary>
    Private _tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)

    Private _tbl_LabResultSubs As EntitySet(Of tbl_LabResultSub)

    Private _tbl_UnitTranslations As EntitySet(Of tbl_UnitTranslation)

    Private _tbl_LabResultSubWs As EntitySet(Of tbl_LabResultSubW)


    Public ReadOnly Property col_LocalizedUnit As String

        Get
            ' Each translation's code is lowercased, but the setting is compared as it stands, so
            ' a match needs a lowercase setting. For example, a stored "DE-de" becomes "de-de",
            ' which matches a setting of "de-de" but not "de-DE". If several rows match, the first
            ' in collection order wins.
            Dim oUnitTranslation = (From t In tbl_UnitTranslations Where t.col_LanguageCode.ToLower = Settings.Enterprise.LanguageCode
                                            Select t).FirstOrDefault
            If oUnitTranslation IsNot Nothing Then Return oUnitTranslation.col_Unit
            ' No translation exists for the configured language, so callers get Nothing rather
            ' than a fallback text.
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Exposes the primary key through EntityBase's overridable GetID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    ''' <summary>
    ''' Each set is given this unit's attach and detach callbacks. Adding a child to a set then
    ''' points that child's tbl_Unit at this unit, and removing it clears the reference.
    ''' </summary>
    Public Sub New()
        Me._tbl_LabAnalysisReferenceValues = New EntitySet(Of tbl_LabAnalysisReferenceValue)(AddressOf attach_tbl_LabAnalysisReferenceValues, AddressOf detach_tbl_LabAnalysisReferenceValues)
        Me._tbl_LabResultSubs = New EntitySet(Of tbl_LabResultSub)(AddressOf attach_tbl_LabResultSubs, AddressOf detach_tbl_LabResultSubs)
        Me._tbl_UnitTranslations = New EntitySet(Of tbl_UnitTranslation)(AddressOf attach_tbl_UnitTranslations, AddressOf detach_tbl_UnitTranslations)
        Me._tbl_LabResultSubWs = New EntitySet(Of tbl_LabResultSubW)(AddressOf attach_tbl_LabResultSubWs, AddressOf detach_tbl_LabResultSubWs)
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Events fire only on a real change. PropertyChanging comes first so that a change
            ' tracker listening on it can act before the old value is overwritten.
            If ((Me._col_ID = Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = Value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable.Equals treats two Nothing values as equal, so assigning Nothing to an
            ' already empty value raises no events.
            If (Me._col_UserID.Equals(Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = Value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(50)")>
    Public Property col_pvRef As String
        Get
            Return Me._col_pvRef
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' "ml" and "ML" count as a change.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = Value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UnitTypeEnumID", DbType:="Int")>
    Public Property col_UnitTypeEnumID As System.Nullable(Of Integer)
        Get
            Return Me._col_UnitTypeEnumID
        End Get
        Set
            If (Me._col_UnitTypeEnumID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UnitTypeEnumID = Value
                Me.SendPropertyChanged("col_UnitTypeEnumID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds the reference-value rows whose col_UnitID equals this unit's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_LabAnalysisReferenceValue", Storage:="_tbl_LabAnalysisReferenceValues", ThisKey:="col_ID", OtherKey:="col_UnitID")>
    Public Property tbl_LabAnalysisReferenceValues As EntitySet(Of tbl_LabAnalysisReferenceValue)
        Get
            Return Me._tbl_LabAnalysisReferenceValues
        End Get
        Set
            ' Assign replaces the contents but keeps the same EntitySet instance, so the callbacks
            ' wired in the constructor stay in effect.
            Me._tbl_LabAnalysisReferenceValues.Assign(Value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_LabResultSub", Storage:="_tbl_LabResultSubs", ThisKey:="col_ID", OtherKey:="col_UnitID")>
    Public Property tbl_LabResultSubs As EntitySet(Of tbl_LabResultSub)
        Get
            Return Me._tbl_LabResultSubs
        End Get
        Set
            Me._tbl_LabResultSubs.Assign(Value)
        End Set
    End Property

    ''' <summary>
    ''' Translations link through col_refID, not col_UnitID like the other three child tables.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_UnitTranslation", Storage:="_tbl_UnitTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_UnitTranslations As EntitySet(Of tbl_UnitTranslation)
        Get
            Return Me._tbl_UnitTranslations
        End Get
        Set
            Me._tbl_UnitTranslations.Assign(Value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_LabResultSubW", Storage:="_tbl_LabResultSubWs", ThisKey:="col_ID", OtherKey:="col_UnitID")>
    Public Property tbl_LabResultSubWs As EntitySet(Of tbl_LabResultSubW)
        Get
            Return Me._tbl_LabResultSubWs
        End Get
        Set
            Me._tbl_LabResultSubWs.Assign(Value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single args instance, shared by all units and reused on every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised before any column write and by every attach or detach callback below. The event field
    ''' is Nothing when no handler is attached, so nothing is raised then.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Unlike PropertyChanging, each call builds new args carrying the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If ((Me.PropertyChangedEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

    ''' <summary>
    ''' Marks this unit as changing, then hands linking to the child's own tbl_Unit setter, which is
    ''' expected to update the child's foreign key.
    ''' </summary>
    Private Sub attach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Me

    End Sub

    Private Sub detach_tbl_LabAnalysisReferenceValues(ByVal entity As tbl_LabAnalysisReferenceValue)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing

    End Sub

    Private Sub attach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Me

    End Sub

    Private Sub detach_tbl_LabResultSubs(ByVal entity As tbl_LabResultSub)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing

    End Sub

    ''' <summary>
    ''' Goes through tbl_UnitTranslation.tbl_Unit. Because the set already holds the child when this
    ''' runs, that setter's re-add is expected not to duplicate it, and it copies this unit's col_ID
    ''' into col_refID.
    ''' </summary>
    Private Sub attach_tbl_UnitTranslations(ByVal entity As tbl_UnitTranslation)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Me

    End Sub

    ''' <summary>
    ''' Through the translation's setter, this sets its col_refID to 0.
    ''' </summary>
    Private Sub detach_tbl_UnitTranslations(ByVal entity As tbl_UnitTranslation)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing

    End Sub

    Private Sub attach_tbl_LabResultSubWs(ByVal entity As tbl_LabResultSubW)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Me

    End Sub

    Private Sub detach_tbl_LabResultSubWs(ByVal entity As tbl_LabResultSubW)

        Me.SendPropertyChanging()
        entity.tbl_Unit = Nothing

    End Sub

End Class


''' <summary>
''' One translated unit text per unit and language. The language code doubles as the key to a
''' country's culture name.
''' </summary>
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_UnitTranslation")>
Public Class tbl_UnitTranslation
    Inherits EntityBase

    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_LanguageCode As String

    Private _col_refID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Unit As String

    ''' <summary>
    ''' EntityRef is a structure. The constructor resets both references to their default, which
    ''' holds no entity and has HasLoadedOrAssignedValue False.
    ''' </summary>
    Private _tbl_Country As EntityRef(Of tbl_Country)

    Private _tbl_Unit As EntityRef(Of tbl_Unit)


    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public Sub New()
        Me._tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))
        Me._tbl_Unit = CType(Nothing, EntityRef(Of tbl_Unit))
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = Value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = Value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                ' Once the country reference is loaded or assigned, the key can no longer be set
                ' directly; it must change through tbl_Country. This keeps the key and the
                ' reference from disagreeing.
                If Me._tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LanguageCode = Value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_refID", DbType:="Int NOT NULL")>
    Public Property col_refID As Integer
        Get
            Return Me._col_refID
        End Get
        Set
            If ((Me._col_refID = Value) = False) Then
                ' The same rule applies to the unit key: after tbl_Unit is loaded or set, change
                ' the unit only through tbl_Unit.
                If Me._tbl_Unit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_refID = Value
                Me.SendPropertyChanged("col_refID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID As System.Nullable(Of Integer)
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Unit", DbType:="NVarChar(30) NOT NULL", CanBeNull:=False)>
    Public Property col_Unit As String
        Get
            Return Me._col_Unit
        End Get
        Set
            If (String.Equals(Me._col_Unit, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Unit = Value
                Me.SendPropertyChanged("col_Unit")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Joins this row's col_LanguageCode to the country's col_Culturename.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Country_tbl_UnitTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country As tbl_Country
        Get
            Return Me._tbl_Country.Entity
        End Get
        Set
            Dim previousValue As tbl_Country = Me._tbl_Country.Entity
            ' The setter also runs when the reference was never loaded or assigned, so even a
            ' first assignment of Nothing gets recorded.
            If ((Object.Equals(previousValue, Value) = False) OrElse (Me._tbl_Country.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Country.Entity = Nothing
                    previousValue.tbl_UnitTranslations.Remove(Me)
                End If
                Me._tbl_Country.Entity = Value
                If (Value IsNot Nothing) Then
                    Value.tbl_UnitTranslations.Add(Me)
                    ' Writes the backing field directly, which skips the foreign-key guard in
                    ' col_LanguageCode.
                    Me._col_LanguageCode = Value.col_Culturename
                Else
                    ' With no country, the language code is cleared to Nothing.
                    Me._col_LanguageCode = CType(Nothing, String)
                End If
                Me.SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Unit_tbl_UnitTranslation", Storage:="_tbl_Unit", ThisKey:="col_refID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Unit As tbl_Unit
        Get
            Return Me._tbl_Unit.Entity
        End Get
        Set
            Dim previousValue As tbl_Unit = Me._tbl_Unit.Entity
            ' Same pattern as tbl_Country, here for the unit association.
            If ((Object.Equals(previousValue, Value) = False) OrElse (Me._tbl_Unit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The entity is cleared before Remove. Remove runs detach_tbl_UnitTranslations,
                ' which sets tbl_Unit = Nothing again; that nested call finds Nothing equal to
                ' Nothing and the reference already assigned, so it does nothing instead of
                ' recursing.
                If (previousValue IsNot Nothing) Then
                    Me._tbl_Unit.Entity = Nothing
                    previousValue.tbl_UnitTranslations.Remove(Me)
                End If
                Me._tbl_Unit.Entity = Value
                If (Value IsNot Nothing) Then
                    ' Add runs attach_tbl_UnitTranslations, which assigns this same unit again.
                    ' Object.Equals is True and the reference is assigned, so that call is
                    ' skipped. Then col_refID takes the unit's current col_ID, so a unit with
                    ' col_ID 42 gives col_refID 42.
                    Value.tbl_UnitTranslations.Add(Me)
                    Me._col_refID = Value.col_ID
                Else
                    ' Clearing the unit sets the key to 0, because col_refID is a non-nullable
                    ' Integer.
                    Me._col_refID = 0
                End If
                Me.SendPropertyChanged("tbl_Unit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One args instance, shared by all translations and reused for every PropertyChanging raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Called by each column setter and both reference setters before they change anything.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()

        If ((Me.PropertyChangingEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    ''' <summary>
    ''' Reports the column name, or "tbl_Country" or "tbl_Unit" after a reference change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)

        If ((Me.PropertyChangedEvent IsNot Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class
