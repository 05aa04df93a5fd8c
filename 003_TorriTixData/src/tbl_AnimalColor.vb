' Maps one row of dbo.tbl_AnimalColor for LINQ to SQL, with collections of the animals and
' translations that refer to it. Setters raise PropertyChanging and then PropertyChanged only when
' the value differs, which is what the change tracker relies on. The two EntitySets call this
' class's attach and detach callbacks, so adding or removing a child also sets or clears that
' child's link back to this color. col_LocalizedColor picks the display text from the
' translations. There is no parent reference, so no foreign key has to be kept in step.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<TableAttribute(Name:="dbo.tbl_AnimalColor")> _
Public Class tbl_AnimalColor
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_pvRef As String
    Private _tbl_Animals As EntitySet(Of tbl_Animal)
    Private _tbl_AnimalColorTranslations As EntitySet(Of tbl_AnimalColorTranslation)

    ''' <summary>
    ''' The base class reads the identity through this override; a new, unsaved row reports 0.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Takes the translation in the configured language. Failing that, it uses only rows with the
    ''' language code "no" and never one in any other language. For example, if the only translation
    ''' is in a third language, the result is String.Empty.
    ''' </summary>
    Public ReadOnly Property col_LocalizedColor As String
        Get
            Dim result = (From t In Me.tbl_AnimalColorTranslations _
                         Where t.col_refID = Me.col_ID AndAlso _
                               t.col_LanguageCode = AppConfig.Settings.Application.LanguageCode _
                         Select t).FirstOrDefault
            If result Is Nothing Then
                ' The first such row is used, and an empty text is returned when there is none.
                Dim fallback = (From t In Me.tbl_AnimalColorTranslations Where t.col_refID = Me.col_ID AndAlso t.col_LanguageCode = "no" Select t).FirstOrDefault
                If fallback Is Nothing Then Return String.Empty
                Return fallback.col_Color
            End If
            Return result.col_Color
        End Get
    End Property

    ''' <summary>
    ''' A single shared argument with an empty property name is reused for every PropertyChanging
    ''' raise.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' The callbacks tie set changes to the child's back reference; without them a child added
        ' here would keep its old color link.
        Me._tbl_Animals = New EntitySet(Of tbl_Animal)(AddressOf Me.attach_tbl_Animals, AddressOf Me.detach_tbl_Animals)
        Me._tbl_AnimalColorTranslations = New EntitySet(Of tbl_AnimalColorTranslation)(AddressOf Me.attach_tbl_AnimalColorTranslations, AddressOf Me.detach_tbl_AnimalColorTranslations)
    End Sub

    ''' <summary>
    ''' The value is generated by the database and copied back after the insert by
    ''' AutoSync.OnInsert.
    ''' </summary>
    <ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            ' Equal values are ignored, so no change events fire and the entity is not marked
            ' changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(value As Nullable(Of Integer))
            ' Two empty values count as equal, and so does the same number on both sides.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set(value As String)
            ' Compares with the shared String.Equals, which accepts Nothing on either side; the
            ' NVarChar(50) length is not enforced here.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalColor_tbl_Animal", Storage:="_tbl_Animals", ThisKey:="col_ID", OtherKey:="col_AnimalColorID")> _
    Public Property tbl_Animals() As EntitySet(Of tbl_Animal)
        Get
            Return Me._tbl_Animals
        End Get
        Set(value As EntitySet(Of tbl_Animal))
            ' Assign fills the existing set and keeps the wired callbacks, rather than swapping in
            ' the caller's collection object.
            Me._tbl_Animals.Assign(value)
        End Set
    End Property

    <AssociationAttribute(Name:="tbl_AnimalColor_tbl_AnimalColorTranslation", Storage:="_tbl_AnimalColorTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_AnimalColorTranslations() As EntitySet(Of tbl_AnimalColorTranslation)
        Get
            Return Me._tbl_AnimalColorTranslations
        End Get
        Set(value As EntitySet(Of tbl_AnimalColorTranslation))
            ' Each translation loaded in by Assign goes through the attach callback and is linked
            ' back to this color.
            Me._tbl_AnimalColorTranslations.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when something is subscribed, since raising with no handlers would do nothing.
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
    ''' An animal added to tbl_Animals gets this color set as its color after the change is
    ''' signalled.
    ''' </summary>
    Private Sub attach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalColor = Me
    End Sub

    ''' <summary>
    ''' An animal removed from tbl_Animals has its color reference cleared.
    ''' </summary>
    Private Sub detach_tbl_Animals(ByVal entity As tbl_Animal)
        Me.SendPropertyChanging()
        entity.tbl_AnimalColor = Nothing
    End Sub

    ''' <summary>
    ''' Links each added translation back to this color.
    ''' </summary>
    Private Sub attach_tbl_AnimalColorTranslations(ByVal entity As tbl_AnimalColorTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalColor = Me
    End Sub

    ''' <summary>
    ''' A removed translation loses its link to this color.
    ''' </summary>
    Private Sub detach_tbl_AnimalColorTranslations(ByVal entity As tbl_AnimalColorTranslation)
        Me.SendPropertyChanging()
        entity.tbl_AnimalColor = Nothing
    End Sub

End Class
