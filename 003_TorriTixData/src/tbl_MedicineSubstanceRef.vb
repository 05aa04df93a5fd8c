' Maps one row of dbo.tbl_MedicineSubstanceRef, a link row that ties a medicine to a substance
' through two integer foreign keys, each paired with an EntityRef to the parent object. The
' association setters keep both sides in step: they detach this row from the old parent's
' collection, attach it to the new one, and copy the parent's col_ID into the key field. Once a
' parent reference is loaded or assigned, its key field can no longer be set directly. OnValidate
' stamps the owner id on insert and update.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports Torritix.Common.Bll
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MedicineSubstanceRef")> _
Partial Public Class tbl_MedicineSubstanceRef
    Inherits EntityBase
    Implements ILinqToSqlValidate, INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_MedicineID As Integer

    Private _col_MedicineSubstanceID As Integer

    Private _tbl_MedicineSubstance As EntityRef(Of tbl_MedicineSubstance)

    Private _tbl_Medicine As EntityRef(Of tbl_Medicine)

    Public Sub Validate() Implements ILinqToSqlValidate.Validate

    End Sub

    Private Sub OnValidate(ByVal action As ChangeAction)
        If (action = ChangeAction.Insert Or action = ChangeAction.Update) Then
            ' A col_UserID of Nothing or 0 is replaced by the current user's id before validation
            ' runs; deletes never reach this.
            If col_UserID = 0 OrElse col_UserID Is Nothing Then
                col_UserID = Torritix.Security.User.UserId
            End If
            Validate()
            ThrowExceptionOnValidationError()
        End If
    End Sub

    Public Sub New()
        MyBase.New

        ' Each EntityRef starts with no loaded or assigned value. The association setters rely on
        ' this so that a first assignment goes through, even when it is Nothing.
        Me._tbl_MedicineSubstance = New EntityRef(Of tbl_MedicineSubstance)

        Me._tbl_Medicine = New EntityRef(Of tbl_Medicine)

    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer

        Get

            Return Me._col_ID

        End Get

        Set

            If ((Me._col_ID = value)  _
                        = false) Then

                Me.SendPropertyChanging

                Me._col_ID = value

                Me.SendPropertyChanged("col_ID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)

        Get

            Return Me._col_UserID

        End Get

        Set

            If (Me._col_UserID.Equals(value) = false) Then

                Me.SendPropertyChanging

                Me._col_UserID = value

                Me.SendPropertyChanged("col_UserID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_MedicineID", DbType:="Int NOT NULL")> _
    Public Property col_MedicineID() As Integer

        Get

            Return Me._col_MedicineID

        End Get

        Set

            If ((Me._col_MedicineID = value)  _
                        = false) Then

                ' Once tbl_Medicine holds an entity, the key must change through that association.
                ' Writing the raw id here would leave the reference and the key disagreeing, so
                ' the setter throws instead.
                If Me._tbl_Medicine.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging

                Me._col_MedicineID = value

                Me.SendPropertyChanged("col_MedicineID")

            End If

        End Set

    End Property

    <Column(Storage:="_col_MedicineSubstanceID", DbType:="Int NOT NULL")> _
    Public Property col_MedicineSubstanceID() As Integer

        Get

            Return Me._col_MedicineSubstanceID

        End Get

        Set

            If ((Me._col_MedicineSubstanceID = value)  _
                        = false) Then

                ' Same guard for the substance link: once tbl_MedicineSubstance has been loaded or
                ' assigned, change the parent through that property.
                If Me._tbl_MedicineSubstance.HasLoadedOrAssignedValue Then

                    Throw New ForeignKeyReferenceAlreadyHasValueException

                End If

                Me.SendPropertyChanging

                Me._col_MedicineSubstanceID = value

                Me.SendPropertyChanged("col_MedicineSubstanceID")

            End If

        End Set

    End Property

    <Association(Name:="tbl_MedicineSubstance_tbl_MedicineSubstanceRef", Storage:="_tbl_MedicineSubstance", ThisKey:="col_MedicineSubstanceID", OtherKey:="col_ID", IsForeignKey:=true)> _
    Public Property tbl_MedicineSubstance() As tbl_MedicineSubstance

        Get

            Return Me._tbl_MedicineSubstance.Entity

        End Get

        Set

            Dim previousValue As tbl_MedicineSubstance

            previousValue = Me._tbl_MedicineSubstance.Entity

            ' Runs when the parent differs, or when nothing has been assigned yet, so a first
            ' assignment of Nothing is still recorded.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_MedicineSubstance.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging

                If (Not (previousValue) Is Nothing) Then

                    ' Entity is cleared before Remove because Remove calls the parent's detach
                    ' callback, which sets this property to Nothing again. That nested call sees
                    ' Nothing on both sides with a value already assigned, so it returns at once
                    ' instead of recursing.
                    Me._tbl_MedicineSubstance.Entity = Nothing

                    previousValue.tbl_MedicineSubstanceRefs.Remove(Me)

                End If

                Me._tbl_MedicineSubstance.Entity = value

                If (Not (value) Is Nothing) Then

                    ' Entity was set first for the same reason: the parent's attach callback
                    ' assigns value to this property again, and the equality check turns that into
                    ' a no-op.
                    value.tbl_MedicineSubstanceRefs.Add(Me)

                    ' The key is copied from the parent, e.g. a substance with col_ID 42 sets
                    ' _col_MedicineSubstanceID to 42. The field is written directly, which
                    ' bypasses the guarded key setter.
                    Me._col_MedicineSubstanceID = value.col_ID

                Else

                    ' Assigning Nothing to an Integer field stores 0.
                    Me._col_MedicineSubstanceID = Nothing

                End If

                Me.SendPropertyChanged("tbl_MedicineSubstance")

            End If

        End Set

    End Property

    ''' <summary>
    ''' With DeleteOnNull, LINQ to SQL deletes this link row on SubmitChanges once the medicine
    ''' reference is set to Nothing.
    ''' </summary>
    <Association(Name:="tbl_Medicine_tbl_MedicineSubstanceRef", Storage:="_tbl_Medicine", ThisKey:="col_MedicineID", OtherKey:="col_ID", IsForeignKey:=true, DeleteOnNull:=true, DeleteRule:="CASCADE")> _
    Public Property tbl_Medicine() As tbl_Medicine

        Get

            Return Me._tbl_Medicine.Entity

        End Get

        Set

            Dim previousValue As tbl_Medicine

            previousValue = Me._tbl_Medicine.Entity

            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Medicine.HasLoadedOrAssignedValue = false)) Then

                Me.SendPropertyChanging

                ' Uses the same detach-then-attach order as the substance link, against the
                ' medicine's tbl_MedicineSubstanceRefs collection.
                If (Not (previousValue) Is Nothing) Then

                    Me._tbl_Medicine.Entity = Nothing

                    previousValue.tbl_MedicineSubstanceRefs.Remove(Me)

                End If

                Me._tbl_Medicine.Entity = value

                If (Not (value) Is Nothing) Then

                    value.tbl_MedicineSubstanceRefs.Add(Me)

                    Me._col_MedicineID = value.col_ID

                Else

                    Me._col_MedicineID = Nothing

                End If

                Me.SendPropertyChanged("tbl_Medicine")

            End If

        End Set

    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                    = false) Then

            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)

        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) _
                    = false) Then

            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))

        End If

    End Sub

End Class
