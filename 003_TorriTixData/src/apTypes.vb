' LINQ to SQL entity classes for three lookup tables: animal colors, animal genders and animal
' meta icons. Each class reports edits through PropertyChanging before and PropertyChanged after a
' field is written, and a setter stays silent when the new value equals the old one. Related rows
' are linked in two ways: EntitySet collections, whose attach/detach callbacks set the child's
' back-reference, and EntityRef foreign keys, whose setters keep the key column and the parent's
' collection in step. On tbl_AnimalGender, once a parent object is loaded or assigned, its key can
' only be changed through the association property.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

''' <summary>
''' Maps one row of dbo.tbl_AnimalColor, with the color's translations and the animals that use it
''' as child collections.
''' </summary>
<Table(Name:="dbo.tbl_AnimalColor")>
Public Class tbl_AnimalColor
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_pvRef As String
    ''' <summary>
    ''' Children whose col_AnimalColorID equals this col_ID; the set is created once in the
    ''' constructor and never replaced.
    ''' </summary>
    Private _tbl_AnimalColorTranslations As EntitySet(Of tbl_AnimalColorTranslation)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)

    ''' <summary>
    ''' One shared instance serves every change notification, because the changing event names no
    ''' property and so the same empty-named args fit each call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Not mapped to a column, so it is computed on each read from the color lookup keyed by
    ''' col_ID. A null or empty result (e.g. a color with no entry for its ID) shows as "N/A" rather
    ''' than blank.
    ''' </summary>
    Public ReadOnly Property col_LocalizedColor As String
        Get
            Dim localizedColor = Translations.Instance.Colors.GetValue(col_ID)
            If String.IsNullOrEmpty(localizedColor) = False Then
                Return localizedColor
            Else
                Return "N/A"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Gives the base class the primary key as a plain integer.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' The callbacks are wired here so that adding an entity to either collection points its
    ''' back-reference at this color, and removing it clears that reference.
    ''' </summary>
    Public Sub New()
        _tbl_AnimalColorTranslations = New EntitySet(Of tbl_AnimalColorTranslation)(AddressOf attach_tbl_AnimalColorTranslations, AddressOf detach_tbl_AnimalColorTranslations)
        _tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf attach_tbl_Animals, AddressOf detach_tbl_Animals)
    End Sub

    ''' <summary>
    ''' Identity column filled by the database; AutoSync.OnInsert reads the generated value back
    ''' into _col_ID after the insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If (_col_ID = value) = False Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable.Equals treats Nothing and Nothing as equal and Nothing and 5 as different,
            ' so clearing an already empty value raises no events.
            If _col_UserID.Equals(value) = False Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)")>
    Public Property col_pvRef() As String
        Get
            Return _col_pvRef
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals accepts Nothing on either side and compares ordinally, so "Red"
            ' to "red" counts as a change while Nothing to Nothing does not.
            If String.Equals(_col_pvRef, value) = False Then
                SendPropertyChanging()
                _col_pvRef = value
                SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Association(Name:="tbl_AnimalColor_tbl_AnimalColorTranslation", Storage:="_tbl_AnimalColorTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalColorTranslations() As EntitySet(Of tbl_AnimalColorTranslation)
        Get
            Return _tbl_AnimalColorTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_AnimalColorTranslation))
            ' Assign copies the given items into the existing set instead of swapping the
            ' instance, so the attach/detach callbacks wired in the constructor stay in force.
            _tbl_AnimalColorTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalColor_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalColorID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return _tbl_Animals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Animal))
            _tbl_Animals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Must run before a field is written so listeners can see the value it is about to lose; every
    ''' setter calls it first and skips it when nothing changes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Runs after the write, with the property name so listeners know which value moved.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises the changing event on this color as well, because its collection changes even though
    ''' none of its columns do.
    ''' </summary>
    Private Sub attach_tbl_AnimalColorTranslations(ByVal entity As tbl_AnimalColorTranslation)
        SendPropertyChanging()
        entity.tbl_AnimalColor = Me
    End Sub

    Private Sub detach_tbl_AnimalColorTranslations(ByVal entity As tbl_AnimalColorTranslation)
        SendPropertyChanging()
        entity.tbl_AnimalColor = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern as the translations callbacks, applied to the animals collection.
    ''' </summary>
    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        SendPropertyChanging()
        entity.tbl_AnimalColor = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        SendPropertyChanging()
        entity.tbl_AnimalColor = Nothing
    End Sub

End Class

''' <summary>
''' Maps one row of dbo.tbl_AnimalGender, a gender label in one language for a given sex and species
''' pair.
''' </summary>
<Table(Name:="dbo.tbl_AnimalGender")>
Public Class tbl_AnimalGender
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_SexID As Integer
    Private _col_SpeciesID As Integer
    Private _col_LanguageCode As String
    Private _col_Gender As String
    Private _col_UserID As Integer
    ''' <summary>
    ''' Each holds the parent object for a foreign key; the key fields above hold the same link as a
    ''' number, and the association setters keep the two in agreement.
    ''' </summary>
    Private _tbl_AnimalSex As EntityRef(Of tbl_AnimalSex)
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Sets each EntityRef to its default, which has no loaded or assigned entity, so the key
    ''' columns may be set directly until a parent object is attached.
    ''' </summary>
    Public Sub New()
        _tbl_AnimalSex = CType(Nothing, EntityRef(Of tbl_AnimalSex))
        _tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If (_col_ID = value) = False Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SexID", DbType:="Int NOT NULL")>
    Public Property col_SexID() As Integer
        Get
            Return _col_SexID
        End Get
        Set(ByVal value As Integer)
            If (_col_SexID = value) = False Then
                ' Once a parent object is present, changing the number alone would leave it
                ' pointing elsewhere, so this throws. With sex 2 attached, setting 3 throws, while
                ' setting 2 returns early through the equality check.
                If _tbl_AnimalSex.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_SexID = value
                SendPropertyChanged("col_SexID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SpeciesID", DbType:="Int NOT NULL")>
    Public Property col_SpeciesID() As Integer
        Get
            Return _col_SpeciesID
        End Get
        Set(ByVal value As Integer)
            If (_col_SpeciesID = value) = False Then
                ' Same guard as col_SexID: once a species object is loaded or assigned, the key
                ' can only change through tbl_AnimalSpecy.
                If _tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_SpeciesID = value
                SendPropertyChanged("col_SpeciesID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False matches the NOT NULL column; the property itself still accepts Nothing.
    ''' </summary>
    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(2) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return _col_LanguageCode
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_LanguageCode, value) = False Then
                SendPropertyChanging()
                _col_LanguageCode = value
                SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Gender", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Gender() As String
        Get
            Return _col_Gender
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Gender, value) = False Then
                SendPropertyChanging()
                _col_Gender = value
                SendPropertyChanged("col_Gender")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer)
            If (_col_UserID = value) = False Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The foreign-key side of the link; ThisKey col_SexID matches tbl_AnimalSex.col_ID.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_AnimalGender", Storage:="_tbl_AnimalSex", ThisKey:="col_SexID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSex() As tbl_AnimalSex
        Get
            Return _tbl_AnimalSex.Entity
        End Get
        Set(ByVal value As tbl_AnimalSex)
            Dim previousValue As tbl_AnimalSex = _tbl_AnimalSex.Entity
            ' Also proceeds when no value was ever loaded or assigned, so a first assignment, even
            ' of Nothing, is recorded and marks the reference as set.
            If (Object.Equals(previousValue, value) = False) OrElse (_tbl_AnimalSex.HasLoadedOrAssignedValue = False) Then
                SendPropertyChanging()
                If (previousValue Is Nothing) = False Then
                    ' The reference is cleared before Me leaves the old parent's collection, so a
                    ' call back into this setter during the removal finds no previous value and
                    ' does not detach twice.
                    _tbl_AnimalSex.Entity = Nothing
                    previousValue.tbl_AnimalGenders.Remove(Me)
                End If
                ' The new value is stored before Me joins its collection, so a call back into this
                ' setter during the Add sees an equal, assigned value and does nothing.
                _tbl_AnimalSex.Entity = value
                If (value Is Nothing) = False Then
                    value.tbl_AnimalGenders.Add(Me)
                    ' Writes the field directly, bypassing col_SexID and its guard, which would
                    ' throw now that a parent is assigned. Assigning a sex whose col_ID is 4 sets
                    ' the key to 4 and raises only the "tbl_AnimalSex" changed event.
                    _col_SexID = value.col_ID
                Else
                    ' The key column is a non-nullable Int, so clearing the parent leaves 0.
                    _col_SexID = 0
                End If
                SendPropertyChanged("tbl_AnimalSex")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same synchronisation as tbl_AnimalSex, applied to the species link; ThisKey col_SpeciesID
    ''' matches tbl_AnimalSpecy.col_ID.
    ''' </summary>
    <Association(Name:="tbl_AnimalSpecy_tbl_AnimalGender", Storage:="_tbl_AnimalSpecy", ThisKey:="col_SpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return _tbl_AnimalSpecy.Entity
        End Get
        Set(ByVal value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = _tbl_AnimalSpecy.Entity
            If (Object.Equals(previousValue, value) = False) OrElse (_tbl_AnimalSpecy.HasLoadedOrAssignedValue = False) Then
                SendPropertyChanging()
                If (previousValue Is Nothing) = False Then
                    _tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_AnimalGenders.Remove(Me)
                End If
                _tbl_AnimalSpecy.Entity = value
                If (value Is Nothing) = False Then
                    value.tbl_AnimalGenders.Add(Me)
                    _col_SpeciesID = value.col_ID
                Else
                    _col_SpeciesID = 0
                End If
                SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class

''' <summary>
''' Maps one row of dbo.tbl_AnimalMetaIcons, an image with a name and description, plus the relation
''' rows that refer to it.
''' </summary>
<Table(Name:="dbo.tbl_AnimalMetaIcons")>
Public Class tbl_AnimalMetaIcon
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_Id As Integer
    Private _col_Icon As Binary
    Private _col_Name As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Description As String
    Private _tbl_AnimalMetaIconRelations As EntitySet(Of tbl_AnimalMetaIconRelation)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_Id
    End Function

    Public Sub New()
        _tbl_AnimalMetaIconRelations = New EntitySet(Of tbl_AnimalMetaIconRelation)(AddressOf attach_tbl_AnimalMetaIconRelations, AddressOf detach_tbl_AnimalMetaIconRelations)
    End Sub

    <Column(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_Id() As Integer
        Get
            Return _col_Id
        End Get
        Set(ByVal value As Integer)
            If (_col_Id = value) = False Then
                SendPropertyChanging()
                _col_Id = value
                SendPropertyChanged("col_Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the image out of the optimistic concurrency check, so a save
    ''' compares only the other columns against the stored row.
    ''' </summary>
    <Column(Storage:="_col_Icon", DbType:="Image NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Icon() As Binary
        Get
            Return _col_Icon
        End Get
        Set(ByVal value As Binary)
            ' Object.Equals accepts Nothing on either side and otherwise uses Binary's own
            ' equality, so setting an equal Binary raises no events.
            If Object.Equals(_col_Icon, value) = False Then
                SendPropertyChanging()
                _col_Icon = value
                SendPropertyChanged("col_Icon")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return _col_Name
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Name, value) = False Then
                SendPropertyChanging()
                _col_Name = value
                SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If _col_UserID.Equals(value) = False Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Description", DbType:="NVarChar(250)")>
    Public Property col_Description() As String
        Get
            Return _col_Description
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Description, value) = False Then
                SendPropertyChanging()
                _col_Description = value
                SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Relation rows whose col_MetaIconId equals this col_Id; note that the key is spelled col_Id
    ''' here, unlike the other two classes.
    ''' </summary>
    <Association(Name:="tbl_AnimalMetaIcon_tbl_AnimalMetaIconRelation", Storage:="_tbl_AnimalMetaIconRelations", ThisKey:="col_Id", OtherKey:="col_MetaIconId")>
    Public Property tbl_AnimalMetaIconRelations() As EntitySet(Of tbl_AnimalMetaIconRelation)
        Get
            Return _tbl_AnimalMetaIconRelations
        End Get
        Set(ByVal value As EntitySet(Of tbl_AnimalMetaIconRelation))
            _tbl_AnimalMetaIconRelations.Assign(value)
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If (PropertyChangingEvent Is Nothing) = False Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (PropertyChangedEvent Is Nothing) = False Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Keeps the relation row's back-reference in step with membership in the collection, the same
    ''' pattern as in tbl_AnimalColor.
    ''' </summary>
    Private Sub attach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        SendPropertyChanging()
        entity.tbl_AnimalMetaIcon = Me
    End Sub

    Private Sub detach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        SendPropertyChanging()
        entity.tbl_AnimalMetaIcon = Nothing
    End Sub

End Class
