' Maps one row of dbo.tbl_AnimalMetaIcons for LINQ to SQL: an icon image with a name and
' description, plus the relation rows that point at it through col_MetaIconId. Each setter raises
' PropertyChanging before the write and PropertyChanged after, but only when the value really
' differs, so the change tracker records only real edits. Adding to or removing from the relation
' set runs the attach and detach callbacks, which set or clear the relation's link back to this
' icon. There is no parent reference and no foreign key on this side.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_AnimalMetaIcons")> _
Public Class tbl_AnimalMetaIcon
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_Id As Integer
    Private _col_Icon As Binary
    Private _col_Name As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Description As String
    Private _tbl_AnimalMetaIconRelations As EntitySet(Of tbl_AnimalMetaIconRelation)

    ''' <summary>
    ''' The base class gets the identity through this override. Note that the key property here is
    ''' spelled col_Id, not col_ID.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_Id
    End Function

    ''' <summary>
    ''' Shared by every PropertyChanging raise; the empty name means no specific property is
    ''' reported.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' Wires the relation set so that membership changes also update each relation's reference
        ' to this icon.
        Me._tbl_AnimalMetaIconRelations = New EntitySet(Of tbl_AnimalMetaIconRelation)(AddressOf Me.attach_tbl_AnimalMetaIconRelations, AddressOf Me.detach_tbl_AnimalMetaIconRelations)
    End Sub

    ''' <summary>
    ''' Database-generated key, read back into the property after insert through AutoSync.OnInsert.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Id", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_Id() As Integer
        Get
            Return Me._col_Id
        End Get
        Set(value As Integer)
            If ((Me._col_Id = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Id = value
                Me.SendPropertyChanged("col_Id")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the image out of the optimistic concurrency comparison on update.
    ''' CanBeNull False is not checked by the setter itself.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Icon", DbType:="Image NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Icon() As Binary
        Get
            Return Me._col_Icon
        End Get
        Set(value As Binary)
            ' Object.Equals hands the comparison to the Binary type's own equality, so assigning
            ' an equal icon raises no events.
            If (Object.Equals(Me._col_Icon, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Icon = value
                Me.SendPropertyChanged("col_Icon")
            End If
        End Set
    End Property

    ''' <summary>
    ''' NOT NULL in the database, yet the setter accepts Nothing; the check happens only when the
    ''' row is written.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(value As String)
            ' Nothing on both sides counts as equal, so no events are raised.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' An empty value equals only another empty value; a number equals only the same
            ' number.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(250)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(value As String)
            ' The NVarChar(250) limit is not checked here.
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalMetaIcon_tbl_AnimalMetaIconRelation", Storage:="_tbl_AnimalMetaIconRelations", ThisKey:="col_Id", OtherKey:="col_MetaIconId")> _
    Public Property tbl_AnimalMetaIconRelations() As EntitySet(Of tbl_AnimalMetaIconRelation)
        Get
            Return Me._tbl_AnimalMetaIconRelations
        End Get
        Set(value As EntitySet(Of tbl_AnimalMetaIconRelation))
            ' Assign puts the given relations into the existing set, so the attach callback still
            ' runs for each one.
            Me._tbl_AnimalMetaIconRelations.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new argument is created on each call so that it can carry the changed property's name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' A relation added to the set is pointed back at this icon once the change has been signalled.
    ''' </summary>
    Private Sub attach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalMetaIcon = Me
    End Sub

    ''' <summary>
    ''' A relation removed from the set has its icon reference cleared.
    ''' </summary>
    Private Sub detach_tbl_AnimalMetaIconRelations(ByVal entity As tbl_AnimalMetaIconRelation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalMetaIcon = Nothing
    End Sub

End Class
