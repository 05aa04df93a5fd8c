' Maps one row of dbo.tbl_AnimalSex to a LINQ to SQL entity and resolves display names for the
' sex, optionally per species. Both name lookups follow the same order. With SpeciesID 0 they go
' straight to a shared translation table keyed by col_ID. Otherwise they search the
' tbl_AnimalGenders children for a row matching the language and species, and fall back to the
' shared table if none matches. Column setters and the four EntitySet collections use the same
' change-notification and attach/detach scheme, so the LINQ to SQL tracker sees both value and
' relationship changes.
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel
Imports Torritix.AppConfig
Imports Torritix.Utility

<Table(Name:="dbo.tbl_AnimalSex")>
Public Class tbl_AnimalSex
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_pvRef As String
    Private _col_UserID As Nullable(Of Integer)
    Private _tbl_AnimalGenders As EntitySet(Of tbl_AnimalGender)
    Private _tbl_AnimalSexTranslations As EntitySet(Of tbl_AnimalSexTranslation)
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_PriceJournals As EntitySet(Of tbl_PriceJournal)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' Default indexer, so sex(speciesId) reads this property; the language is read from
    ''' Settings.Enterprise.LanguageCode on each call. Example: with SpeciesID 0 the result is the
    ''' shared Genders translation for col_ID. With SpeciesID 3 and a gender row for that language
    ''' and species, that row's col_Gender is returned. With SpeciesID 3 and no such row, it falls
    ''' back to the shared translation.
    ''' </summary>
    Default Public ReadOnly Property col_LocalizedSex(ByVal SpeciesID As Integer) As String
        Get
            If SpeciesID = 0 Then Return GetSexTranslation()
            ' FirstOrDefault enumerates the collection, which loads the gender rows if they are
            ' not loaded yet. If several rows match, the first one in collection order wins.
            Dim Gen As tbl_AnimalGender = tbl_AnimalGenders.FirstOrDefault(Function(g) g.col_LanguageCode = Settings.Enterprise.LanguageCode And g.col_SpeciesID = SpeciesID)
            If Not Gen Is Nothing Then
                Return Gen.col_Gender
            Else
                Return GetSexTranslation()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same lookup order as col_LocalizedSex, but the language is fixed to "en" and an English
    ''' default table is the fallback. The result therefore does not depend on the configured
    ''' language.
    ''' </summary>
    Public ReadOnly Property Gender_en(ByVal SpeciesID As Integer) As String
        Get
            If SpeciesID = 0 Then Return GetSex_en()
            Dim Gen As tbl_AnimalGender = tbl_AnimalGenders.FirstOrDefault(Function(g) g.col_LanguageCode = "en" And g.col_SpeciesID = SpeciesID)
            If Not Gen Is Nothing Then
                Return Gen.col_Gender
            Else
                Return GetSex_en()
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared translation as is, with no further fallback; unlike GetSex_en, an empty
    ''' result is passed through to the caller.
    ''' </summary>
    Private Function GetSexTranslation() As String
        Return Translations.Instance.Genders.GetValue(col_ID)
    End Function

    ''' <summary>
    ''' Tries the GendersDefault table first. When it yields Nothing or an empty string, the row's
    ''' col_pvRef is passed through the Capitalize extension and used instead.
    ''' </summary>
    Private Function GetSex_en() As String
        Dim val As String = Translations.Instance.GendersDefault.GetValue(col_ID)
        If String.IsNullOrEmpty(val) Then
            val = col_pvRef.Capitalize
        End If
        Return val
    End Function

    Public Sub New()
        MyBase.New()
        ' Each collection gets callbacks that point the added child's tbl_AnimalSex reference at
        ' this row, or clear it on removal.
        Me._tbl_AnimalGenders = New EntitySet(Of tbl_AnimalGender)(AddressOf Me.attach_tbl_AnimalGenders, AddressOf Me.detach_tbl_AnimalGenders)
        Me._tbl_AnimalSexTranslations = New EntitySet(Of tbl_AnimalSexTranslation)(AddressOf Me.attach_tbl_AnimalSexTranslations, AddressOf Me.detach_tbl_AnimalSexTranslations)
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_PriceJournals = New EntitySet(Of tbl_PriceJournal)(AddressOf Me.attach_tbl_PriceJournals, AddressOf Me.detach_tbl_PriceJournals)
    End Sub

    ''' <summary>
    ''' The database assigns the identity and AutoSync.OnInsert copies it back after insert.
    ''' UpdateCheck.Never keeps it out of concurrency comparisons, as for every column here.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Events fire only on a real change, so re-assigning the same value leaves the entity
            ' unmodified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_pvRef", DbType:="NVarChar(50)", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals handles Nothing on either side and compares
            ' case-sensitively.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so only a real change to or from
            ' Nothing is reported.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Gender rows whose col_SexID equals col_ID. These are the rows the name lookups search by
    ''' language and species.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_AnimalGender", Storage:="_tbl_AnimalGenders", ThisKey:="col_ID", OtherKey:="col_SexID")>
    Public Property tbl_AnimalGenders() As EntitySet(Of tbl_AnimalGender)
        Get
            Return Me._tbl_AnimalGenders
        End Get
        Set(ByVal value As EntitySet(Of tbl_AnimalGender))
            ' Assign swaps the contents, not the collection object, so the constructor's attach
            ' and detach callbacks remain wired.
            Me._tbl_AnimalGenders.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSex_tbl_AnimalSexTranslation", Storage:="_tbl_AnimalSexTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalSexTranslations() As EntitySet(Of tbl_AnimalSexTranslation)
        Get
            Return Me._tbl_AnimalSexTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_AnimalSexTranslation))
            Me._tbl_AnimalSexTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_AnimalSex_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalSexID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(ByVal value As EntitySet(Of tbl_Animal))
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Price journal rows point here through their col_ChangeGenderTo column.
    ''' </summary>
    <Association(Name:="tbl_AnimalSex_tbl_PriceJournal", Storage:="_tbl_PriceJournals", ThisKey:="col_ID", OtherKey:="col_ChangeGenderTo")>
    Public Property tbl_PriceJournals() As EntitySet(Of tbl_PriceJournal)
        Get
            Return Me._tbl_PriceJournals
        End Get
        Set(ByVal value As EntitySet(Of tbl_PriceJournal))
            Me._tbl_PriceJournals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Uses the shared empty-name arguments; the raise is skipped when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this parent before linking the child, so the tracker records the
    ''' relationship change. The same pattern repeats for the other collections.
    ''' </summary>
    Private Sub attach_tbl_AnimalGenders(ByVal entity As tbl_AnimalGender)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Me
    End Sub

    ''' <summary>
    ''' Clearing the child's reference on removal keeps both sides of the association consistent.
    ''' </summary>
    Private Sub detach_tbl_AnimalGenders(ByVal entity As tbl_AnimalGender)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Nothing
    End Sub

    Private Sub attach_tbl_AnimalSexTranslations(ByVal entity As tbl_AnimalSexTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Me
    End Sub

    Private Sub detach_tbl_AnimalSexTranslations(ByVal entity As tbl_AnimalSexTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Nothing
    End Sub

    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Me
    End Sub

    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Nothing
    End Sub

    Private Sub attach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Me
    End Sub

    Private Sub detach_tbl_PriceJournals(ByVal entity As tbl_PriceJournal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalSex = Nothing
    End Sub

End Class
