' Maps one row of dbo.tbl_RadResult, a result tied to a radiology order, to a LINQ to SQL entity.
' Each column setter compares the new value first and, only on a real change, raises
' PropertyChanging, stores the value and raises PropertyChanged, which is how the change tracker
' sees edits. The tbl_RadOrder reference and the tbl_RadResultSubs collection keep both sides of
' their links in step through the setter and the attach/detach callbacks. Before an insert or
' update is saved, OnValidate stamps the current user, runs Validate and throws if Errors holds
' anything.
Option Strict On
Imports Torritix.Common.Bll

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_RadResult")>
Partial Public Class tbl_RadResult
    Inherits EntityBase
    Implements ILinqToSqlValidate, Global.System.ComponentModel.INotifyPropertyChanging, Global.System.ComponentModel.INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_RadOrderID As Integer
    Private _col_Date As Date
    Private _col_RadResultStatusEnumID As Integer
    Private _col_Result As String
    Private _col_ResponsibleUserID As Nullable(Of Integer)
    Private _col_UserID As Nullable(Of Integer)
    ''' <summary>
    ''' Child rows whose col_RadResultID equals this row's col_ID; built in the constructor with the
    ''' attach and detach callbacks.
    ''' </summary>
    Private _tbl_RadResultSubs As Global.System.Data.Linq.EntitySet(Of tbl_RadResultSub)
    ''' <summary>
    ''' Parent order reference; its HasLoadedOrAssignedValue flag decides whether col_RadOrderID may
    ''' still be set directly.
    ''' </summary>
    Private _tbl_RadOrder As Global.System.Data.Linq.EntityRef(Of tbl_RadOrder)

    ''' <summary>
    ''' A single shared instance with an empty property name serves every PropertyChanging event, so
    ''' no new object is made per notification.
    ''' </summary>
    Private Shared emptyChangingEventArgs As Global.System.ComponentModel.PropertyChangingEventArgs = New Global.System.ComponentModel.PropertyChangingEventArgs(String.Empty)

#Region "Overrides"

    ''' <summary>
    ''' Gives EntityBase the primary key, which stays 0 until the database assigns the identity on
    ''' insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

#End Region
#Region "Être capable de valider cet objet"
    ''' <summary>
    ''' Cette méthode valide cet objet et remplis la "collection" Errors des données erronées.
    ''' </summary>
    ''' <remarks>ATTENTION: Utiliser cette méthode avec les précautions nécessaires.</remarks>
    Public Sub Validate() Implements ILinqToSqlValidate.Validate
        ' Validate resets Errors through ClearAllErrors and adds no checks, so when OnValidate
        ' calls ThrowExceptionOnValidationError right after, Errors is empty unless the base class
        ' filled it.
        ClearAllErrors()

    End Sub

    ''' <summary>
    ''' Cette méthode est appelée par LinqToSql juste avant de persister dans la
    ''' base de données.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        'Validons-nous sur une action d'ajout ou de modification d'un enregistrement?
        If action = System.Data.Linq.ChangeAction.Insert Or _
           action = System.Data.Linq.ChangeAction.Update _
        Then
            'Affecter la valeur de UserID de l'usager courant de l'application.
            col_UserID = Torritix.Security.User.UserId
            'Valider...
            Validate()
            'S'il y a des erreurs dans la collection Errors, ...
            ThrowExceptionOnValidationError()
        End If
    End Sub
#End Region

    Public Sub New()
        MyBase.New()
        ' The two callbacks run whenever a child is added to or removed from the set, so the
        ' child's back-reference follows membership.
        Me._tbl_RadResultSubs = New Global.System.Data.Linq.EntitySet(Of tbl_RadResultSub)(AddressOf Me.attach_tbl_RadResultSubs, AddressOf Me.detach_tbl_RadResultSubs)
        ' Leaves the reference empty and unloaded until it is assigned or loaded.
        Me._tbl_RadOrder = CType(Nothing, Global.System.Data.Linq.EntityRef(Of tbl_RadOrder))
    End Sub

    ''' <summary>
    ''' The database generates the key, and AutoSync OnInsert writes it back into _col_ID after the
    ''' insert, so a new object reads 0 until it is saved.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Setting the current value again raises no events, so the row is not marked as
            ' changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadOrderID", DbType:="Int NOT NULL")>
    Public Property col_RadOrderID() As Integer
        Get
            Return Me._col_RadOrderID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RadOrderID = value) = False) Then
                ' Once an order has been loaded or assigned, the key can only change through the
                ' tbl_RadOrder property; for example, setting 7 while order 5 is attached throws
                ' instead of leaving key and reference in disagreement.
                If Me._tbl_RadOrder.HasLoadedOrAssignedValue Then
                    Throw New Global.System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_RadOrderID = value
                Me.SendPropertyChanged("col_RadOrderID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Date", DbType:="DateTime NOT NULL")>
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RadResultStatusEnumID", DbType:="Int NOT NULL")>
    Public Property col_RadResultStatusEnumID() As Integer
        Get
            Return Me._col_RadResultStatusEnumID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_RadResultStatusEnumID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RadResultStatusEnumID = value
                Me.SendPropertyChanged("col_RadResultStatusEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Result", DbType:="NVarChar(MAX)")>
    Public Property col_Result() As String
        Get
            Return Me._col_Result
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so going from Nothing to ""
            ' counts as a change, while Nothing to Nothing does not.
            If (String.Equals(Me._col_Result, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Result = value
                Me.SendPropertyChanged("col_Result")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int")>
    Public Property col_ResponsibleUserID() As Nullable(Of Integer)
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two empty values as equal and an empty value against 3 as
            ' different, so clearing a set value still raises events.
            If (Me._col_ResponsibleUserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' OnValidate overwrites this with the current user on every insert or update, so a
            ' value set here before saving does not survive.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadResult_tbl_RadResultSub", Storage:="_tbl_RadResultSubs", ThisKey:="col_ID", OtherKey:="col_RadResultID")>
    Public Property tbl_RadResultSubs() As Global.System.Data.Linq.EntitySet(Of tbl_RadResultSub)
        Get
            Return Me._tbl_RadResultSubs
        End Get
        Set(ByVal value As Global.System.Data.Linq.EntitySet(Of tbl_RadResultSub))
            ' Assign copies the given items into the existing set rather than replacing the
            ' object, so the attach and detach callbacks still run.
            Me._tbl_RadResultSubs.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_RadOrder_tbl_RadResult", Storage:="_tbl_RadOrder", ThisKey:="col_RadOrderID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_RadOrder() As tbl_RadOrder
        Get
            Return Me._tbl_RadOrder.Entity
        End Get
        Set(ByVal value As tbl_RadOrder)
            Dim previousValue As tbl_RadOrder = Me._tbl_RadOrder.Entity
            ' The setter also runs when nothing has been loaded or assigned yet, even if value
            ' equals the current Nothing, so the first assignment is always recorded.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_RadOrder.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before the Remove, so if that removal sets this
                    ' property back to Nothing, the nested call finds Nothing equal to Nothing
                    ' with a value already assigned and does nothing.
                    Me._tbl_RadOrder.Entity = Nothing
                    previousValue.tbl_RadResults.Remove(Me)
                End If
                Me._tbl_RadOrder.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_RadResults.Add(Me)
                    ' The key goes straight into the field because the col_RadOrderID setter would
                    ' now throw, as the reference counts as assigned.
                    Me._col_RadOrderID = value.col_ID
                Else
                    ' Detaching leaves the foreign key at 0, the Integer default.
                    Me._col_RadOrderID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_RadOrder")
            End If
        End Set
    End Property

    Public Event PropertyChanging As Global.System.ComponentModel.PropertyChangingEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As Global.System.ComponentModel.PropertyChangedEventHandler Implements Global.System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A new argument object is made for each call because it carries the name of the property that
    ''' changed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New Global.System.ComponentModel.PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Adding a child to tbl_RadResultSubs points that child's tbl_RadResult at this row, so both
    ''' sides agree before saving.
    ''' </summary>
    Private Sub attach_tbl_RadResultSubs(ByVal entity As tbl_RadResultSub)
        Me.SendPropertyChanging()
        entity.tbl_RadResult = Me
    End Sub

    ''' <summary>
    ''' Removing a child clears its tbl_RadResult, which drops it from this row's side.
    ''' </summary>
    Private Sub detach_tbl_RadResultSubs(ByVal entity As tbl_RadResultSub)
        Me.SendPropertyChanging()
        entity.tbl_RadResult = Nothing
    End Sub
End Class
