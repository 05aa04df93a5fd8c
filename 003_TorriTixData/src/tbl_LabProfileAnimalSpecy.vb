' Maps one row of dbo.tbl_LabProfileAnimalSpecies for LINQ to SQL, linking a lab profile to an
' animal species through two NOT NULL key columns. Each key column has a matching reference
' property: setting the reference rewrites the key and moves this row between the parents'
' collections, while setting the key by number is refused once the reference is loaded or
' assigned. Setters raise PropertyChanging before and PropertyChanged after a change, and only
' when the value really differs.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_LabProfileAnimalSpecies")>
Public Class tbl_LabProfileAnimalSpecy
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' As in tbl_LabProfile, one empty-name instance is shared by all rows, so PropertyChanging
    ''' never names the column.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_LabProfileID As Integer
    Private _col_AnimalSpeciesID As Integer
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' These parent references, once loaded or assigned, lock col_AnimalSpeciesID and
    ''' col_LabProfileID against direct changes.
    ''' </summary>
    Private _tbl_AnimalSpecy As EntityRef(Of tbl_AnimalSpecy)
    Private _tbl_LabProfile As EntityRef(Of tbl_LabProfile)

#Region " EntityBase "
    ''' <summary>
    ''' Returns the identity; on a new row this is 0 unless col_ID was set, until an insert fills
    ''' it.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#End Region

    Public Sub New()
        MyBase.New()
        ' The references start empty and unassigned, so both key columns can be set by number on a
        ' new row.
        Me._tbl_AnimalSpecy = CType(Nothing, EntityRef(Of tbl_AnimalSpecy))
        Me._tbl_LabProfile = CType(Nothing, EntityRef(Of tbl_LabProfile))
    End Sub

    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_LabProfileID", DbType:="Int NOT NULL")>
    Public Property col_LabProfileID() As Integer
        Get
            Return Me._col_LabProfileID
        End Get
        Set(value As Integer)
            If ((Me._col_LabProfileID = value) = False) Then
                ' Throws ForeignKeyReferenceAlreadyHasValueException while tbl_LabProfile is
                ' loaded or assigned; in that state the profile has to be changed through that
                ' property.
                If Me._tbl_LabProfile.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_LabProfileID = value
                Me.SendPropertyChanged("col_LabProfileID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_AnimalSpeciesID", DbType:="Int NOT NULL")>
    Public Property col_AnimalSpeciesID() As Integer
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set(value As Integer)
            If ((Me._col_AnimalSpeciesID = value) = False) Then
                ' The same guard applies to the species key and tbl_AnimalSpecy.
                If Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalSpecy_tbl_LabProfileAnimalSpecy", Storage:="_tbl_AnimalSpecy", ThisKey:="col_AnimalSpeciesID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_AnimalSpecy() As tbl_AnimalSpecy
        Get
            Return Me._tbl_AnimalSpecy.Entity
        End Get
        Set(value As tbl_AnimalSpecy)
            Dim previousValue As tbl_AnimalSpecy = Me._tbl_AnimalSpecy.Entity
            ' An equal value still passes while the reference was never loaded or assigned, so
            ' setting Nothing on a new row marks it assigned and writes 0 to the key.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_AnimalSpecy.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before Remove and set before Add, so a nested
                    ' assignment from the species' side finds the same value on an assigned
                    ' reference and does nothing.
                    Me._tbl_AnimalSpecy.Entity = Nothing
                    previousValue.tbl_LabProfileAnimalSpecies.Remove(Me)
                End If
                Me._tbl_AnimalSpecy.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabProfileAnimalSpecies.Add(Me)
                    Me._col_AnimalSpeciesID = value.col_ID
                Else
                    ' col_AnimalSpeciesID is NOT NULL, so an unlinked row holds 0; a species with
                    ' col_ID 3 gives 3.
                    Me._col_AnimalSpeciesID = 0
                End If
                Me.SendPropertyChanged("tbl_AnimalSpecy")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_LabProfile_tbl_LabProfileAnimalSpecy", Storage:="_tbl_LabProfile", ThisKey:="col_LabProfileID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_LabProfile() As tbl_LabProfile
        Get
            Return Me._tbl_LabProfile.Entity
        End Get
        Set(value As tbl_LabProfile)
            Dim previousValue As tbl_LabProfile = Me._tbl_LabProfile.Entity
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_LabProfile.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' During Remove, tbl_LabProfile's detach callback sets this property to
                    ' Nothing. Because the reference is already Nothing and assigned, that nested
                    ' call skips its body.
                    Me._tbl_LabProfile.Entity = Nothing
                    previousValue.tbl_LabProfileAnimalSpecies.Remove(Me)
                End If
                ' Set before Add because tbl_LabProfile's attach callback assigns the profile here
                ' again; the nested call finds the same profile and returns.
                Me._tbl_LabProfile.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_LabProfileAnimalSpecies.Add(Me)
                    ' Copies the profile's col_ID at assignment time, so a profile with col_ID 8
                    ' gives 8, and clearing writes 0.
                    Me._col_LabProfileID = value.col_ID
                Else
                    Me._col_LabProfileID = 0
                End If
                Me.SendPropertyChanged("tbl_LabProfile")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Skips raising when no handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Names the changed member in fresh args, but only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
