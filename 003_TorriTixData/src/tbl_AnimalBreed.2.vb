' Maps one row of dbo.tbl_AnimalBreed for LINQ to SQL and keeps both sides of its associations
' consistent in memory. Every setter raises PropertyChanging before writing and PropertyChanged
' after, and only when the value differs, so the change tracker sees exactly the real edits. The
' species reference setter moves this breed between species collections and copies the species key
' into the foreign key field. Adding to or removing from the animal and translation sets runs the
' attach and detach callbacks, which point each child back at this breed or clear that link.
' col_LocalizedBreed picks a display name from the loaded translations.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_AnimalBreed")> _
Public Class tbl_AnimalBreed
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_AnimalSpeciesID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_BreedCode As String
    Private _col_pvRef As String
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_AnimalBreedTranslations As EntitySet(Of tbl_AnimalBreedTranslation)
    ''' <summary>
    ''' Holds the owning species; while it has a loaded or assigned value, col_AnimalSpeciesID can
    ''' no longer be set directly.
    ''' </summary>
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    ''' <summary>
    ''' The base class gets the identity through this override, so it returns col_ID, which stays 0
    ''' on a new row until it is inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Prefers the translation in the configured language, then any translation of this breed, then
    ''' the shared "not available" resource text. For example, with no row in the configured
    ''' language and two rows in other languages, the first of those two in the set's order is
    ''' returned.
    ''' </summary>
    Public ReadOnly Property col_LocalizedBreed As String
        Get
            Dim result = (From t In Me.tbl_AnimalBreedTranslations _
                          Where t.col_refID = Me.col_ID AndAlso _
                                t.col_LanguageCode = AppConfig.Settings.Application.LanguageCode _
                          Select t).FirstOrDefault
            If result Is Nothing Then
                result = (From t In Me.tbl_AnimalBreedTranslations _
                          Where t.col_refID = Me.col_ID Select t).FirstOrDefault
            End If
            If result IsNot Nothing Then
                Return result.col_Breed
            End If
            Return Common.Resources.StringsRes.NotAvailable
        End Get
    End Property

    ''' <summary>
    ''' One shared instance with an empty name serves every PropertyChanging raise, so listeners
    ''' learn that the entity is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' Each set is built with this breed's attach and detach callbacks, so adding or removing a
        ' child also updates that child's reference back to this breed.
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_AnimalBreedTranslations = New EntitySet(Of tbl_AnimalBreedTranslation)(AddressOf Me.attach_tbl_AnimalBreedTranslations, AddressOf Me.detach_tbl_AnimalBreedTranslations)
        ' The default EntityRef has neither a loaded nor an assigned value, which is what the
        ' species and foreign key setters check.
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
    End Sub

    ''' <summary>
    ''' The database generates the key, and AutoSync.OnInsert reads it back into this property after
    ''' the insert.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Writing the same value returns at once and raises no events, so the row is not
            ' marked changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int NOT NULL")> _
    Public Property col_AnimalSpeciesID() As Integer
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Integer)
            If ((Me._col_AnimalSpeciesID = value) = False) Then
                ' Once the species reference is loaded or assigned, the key must change through
                ' tbl_AnimalSpecy; otherwise the key and the reference could point at different
                ' species.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value as different
            ' from any number.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_BreedCode", DbType:="NVarChar(10)")> _
    Public Property col_BreedCode() As String
        Get
            Return Me._col_BreedCode
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing on either side, so Nothing to Nothing is no
            ' change. The NVarChar(10) length is not checked here.
            If (String.Equals(Me._col_BreedCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BreedCode = value
                Me.SendPropertyChanged("col_BreedCode")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(60)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(value As String)
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalBreed_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalBreedID")> _
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(value As EntitySet(Of tbl_Animal))
            ' Assign loads the given entities into the existing set and does not replace the
            ' field, so the callbacks wired in the constructor stay in effect.
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalBreed_tbl_AnimalBreedTranslation", Storage:="_tbl_AnimalBreedTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_AnimalBreedTranslations() As EntitySet(Of tbl_AnimalBreedTranslation)
        Get
            Return Me._tbl_AnimalBreedTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalBreedTranslation))
            Me._tbl_AnimalBreedTranslations.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_AnimalBreed", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' The setter also runs when nothing has been loaded or assigned yet, so a first
            ' assignment of Nothing still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the old species' collection is touched. A
                    ' call back into this setter during Remove then passes Nothing, finds it equal
                    ' to the current value with one already assigned, and does nothing.
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_AnimalBreeds.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AnimalBreeds.Add(Me)
                    ' The key is written to the field and not through col_AnimalSpeciesID, whose
                    ' setter would throw now that the reference holds a value.
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    ' Clearing the species leaves the key at 0 rather than an empty value, because
                    ' the column is NOT NULL.
                    Me._col_AnimalSpeciesID = CType(Nothing, Integer)
                End If
                ' Only the association name is reported, even though the foreign key field changed
                ' as well.
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The event is raised only when at least one handler is attached, so without listeners nothing
    ''' is allocated or raised.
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
    ''' Runs when an animal is added to tbl_Animals. It signals the change, then points the animal
    ''' at this breed.
    ''' </summary>
    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Me
    End Sub

    ''' <summary>
    ''' Runs when an animal is removed from tbl_Animals. It clears that animal's breed reference.
    ''' </summary>
    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Nothing
    End Sub

    ''' <summary>
    ''' Links a translation added to the set back to this breed, so its reference matches the set it
    ''' belongs to.
    ''' </summary>
    Private Sub attach_tbl_AnimalBreedTranslations(ByVal entity As tbl_AnimalBreedTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Me
    End Sub

    ''' <summary>
    ''' Clears the breed reference of a translation removed from the set.
    ''' </summary>
    Private Sub detach_tbl_AnimalBreedTranslations(ByVal entity As tbl_AnimalBreedTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Nothing
    End Sub

End Class
