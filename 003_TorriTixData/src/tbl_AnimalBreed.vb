' Maps one row of dbo.tbl_AnimalBreed as a LINQ to SQL entity, linked to its species, to its
' translations and to the animals of that breed. Each setter raises PropertyChanging before it
' writes the field and PropertyChanged after, so a DataContext can record the original value
' before it changes. The species link and the species id are kept in step: the id can only be
' written directly while no species object is loaded or assigned. On insert, OnSaving stamps the
' current user id, and the localized name is read from a translation cache keyed by the row id.
Imports System.Security.Permissions
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Data.Linq
Imports Torritix.Common
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_AnimalBreed")>
Public Class tbl_AnimalBreed
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every PropertyChanging raise, so no event args are allocated per change; the
    ''' property name is left empty.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_AnimalSpeciesID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_BreedCode As String

    Private _col_pvRef As String

    Private _tbl_AnimalBreedTranslations As EntitySet(Of tbl_AnimalBreedTranslation)

    Private _tbl_Animals As EntitySet(Of tbl_Animal)

    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the database identity, which is 0 until an insert has been synced back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' The base logic runs first. Only inserts get the current user id, so updates and deletes
    ''' leave the stored creator untouched.
    ''' </summary>
    Public Overrides Sub OnSaving(pChangeAction As ChangeAction)
        MyBase.OnSaving(pChangeAction)
        Select Case pChangeAction
            Case ChangeAction.Insert
                Me.col_UserID = Security.User.UserId
        End Select
    End Sub

    ''' <summary>
    ''' Not a mapped column. The name is looked up by col_ID in the breed translations, and a null
    ''' or empty result becomes the NotAvailable resource text.
    ''' </summary>
    Public ReadOnly Property col_LocalizedBreed As String
        Get
            Dim ret As String = Translations.Instance.Breeds.GetValue(Me.col_ID)
            If String.IsNullOrEmpty(ret) Then ret = Common.Resources.StringsRes.NotAvailable
            Return ret
        End Get
    End Property

    ''' <summary>
    ''' The attach and detach callbacks let the child collections set each child's back-reference
    ''' whenever an item is added or removed. The species reference starts with no loaded or
    ''' assigned value.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_AnimalBreedTranslations = New EntitySet(Of tbl_AnimalBreedTranslation)(AddressOf Me.attach_tbl_AnimalBreedTranslations, AddressOf Me.detach_tbl_AnimalBreedTranslations)
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
    End Sub

    ''' <summary>
    ''' The value is generated by the database and read back after an insert, so there is no need to
    ''' set it before saving.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Events are raised only on a real change. Changing must come before the write, so
            ' that change tracking can copy the old value first.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this column out of the optimistic concurrency comparison on update,
    ''' as it does for the other non-key columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int NOT NULL", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_AnimalSpeciesID() As Integer
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Integer)
            If ((Me._col_AnimalSpeciesID = value) = False) Then
                ' Once a species object is loaded or assigned, the id has to be changed through
                ' tbl_AnimalSpecy. Otherwise the id and the object would disagree.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As System.Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, but Nothing against 5 as a
            ' change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_BreedCode", DbType:="NVarChar(10)", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
    Public Property col_BreedCode() As String
        Get
            Return Me._col_BreedCode
        End Get
        Set(value As String)
            ' The shared String.Equals accepts Nothing, yet Nothing and an empty string count as
            ' different values.
            If (String.Equals(Me._col_BreedCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BreedCode = value
                Me.SendPropertyChanged("col_BreedCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(60)", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)>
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

    ''' <summary>
    ''' Holds the translations whose col_refID equals this col_ID. The setter replaces the contents,
    ''' and the set object stays the same.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalBreed_tbl_AnimalBreedTranslation", Storage:="_tbl_AnimalBreedTranslations", ThisKey:="col_ID", OtherKey:="col_refID")>
    Public Property tbl_AnimalBreedTranslations() As EntitySet(Of tbl_AnimalBreedTranslation)
        Get
            Return Me._tbl_AnimalBreedTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalBreedTranslation))
            Me._tbl_AnimalBreedTranslations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalBreed_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalBreedID")>
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(value As EntitySet(Of tbl_Animal))
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Example of moving a breed from species 3 to species 7: it is removed from species 3's
    ''' tbl_AnimalBreeds and added to species 7's, and the backing id becomes 7. Assigning Nothing
    ''' resets the id to 0. The id is written to the field, not the property, because the property
    ''' would throw once the reference holds a value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_AnimalBreed", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' The setter also proceeds when the values are equal but nothing was ever loaded or
            ' assigned, so a first assignment of Nothing is still recorded.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the removal. If that removal's callback sets
                    ' this property back to Nothing, the setter then sees no change and does not
                    ' recurse.
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_AnimalBreeds.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_AnimalBreeds.Add(Me)
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    Me._col_AnimalSpeciesID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Runs when a translation is added to the set. This entity is marked as changing, and then the
    ''' child's reference is pointed here, which updates the child's side of the link.
    ''' </summary>
    Private Sub attach_tbl_AnimalBreedTranslations(ByVal entity As tbl_AnimalBreedTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Me
    End Sub

    ''' <summary>
    ''' Runs on removal and clears the child's reference to this breed.
    ''' </summary>
    Private Sub detach_tbl_AnimalBreedTranslations(ByVal entity As tbl_AnimalBreedTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Nothing
    End Sub

    ''' <summary>
    ''' This keeps the link consistent the same way for animals, whose breed reference is set when
    ''' they join this set.
    ''' </summary>
    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Me
    End Sub

    ''' <summary>
    ''' A removed animal is left with no breed reference.
    ''' </summary>
    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalBreed = Nothing
    End Sub

End Class
