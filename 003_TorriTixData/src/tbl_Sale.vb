' Maps each row of dbo.tbl_Sale to a LINQ to SQL entity that points to five parents: department,
' customer and user through required keys, and animal and journal attachment through nullable
' ones. Each column setter returns early on an unchanged value; otherwise it raises
' PropertyChanging, stores the field and raises PropertyChanged with the property's name. A
' foreign key may be written as a raw ID only while its EntityRef holds no loaded or assigned
' entity; after that the association property must be used, and it updates the reference, the key
' field and the parent's tbl_Sales collection together.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_Sale")> _
Public Class tbl_Sale : Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    ''' <summary>
    ''' Nullable to match the Int column that allows null, so a sale can exist with no animal.
    ''' </summary>
    Private _col_AnimalID As Nullable(Of Integer)

    Private _col_CustomerID As Integer

    Private _col_DepartmentID As Integer

    Private _col_UserID As Integer

    Private _col_Note As String

    Private _col_RDate As Date

    Private _col_SaleNo As Nullable(Of Integer)

    Private _col_SalePrefix As String

    Private _col_SaleYear As Nullable(Of Integer)

    Private _col_UDate As Nullable(Of Date)

    ''' <summary>
    ''' Nullable like col_AnimalID; Nothing here means no journal attachment is linked.
    ''' </summary>
    Private _col_JournalAttachmentID As Nullable(Of Integer)

    ''' <summary>
    ''' Each EntityRef below pairs with one key field above; its HasLoadedOrAssignedValue flag locks
    ''' that key's raw setter once set.
    ''' </summary>
    Private _tbl_Department As EntityRef(Of tbl_Department)

    Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)

    Private _tbl_Animal As EntityRef(Of tbl_Animal)

    Private _tbl_User As EntityRef(Of tbl_User)

    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    ''' <summary>
    ''' All five references start empty, so every getter and association setter can use them without
    ''' a Nothing check.
    ''' </summary>
    Public Sub New()
        Me._tbl_Department = New EntityRef(Of tbl_Department)()
        Me._tbl_JournalAttachment = New EntityRef(Of tbl_JournalAttachment)()
        Me._tbl_Animal = New EntityRef(Of tbl_Animal)()
        Me._tbl_User = New EntityRef(Of tbl_User)()
        Me._tbl_Customer = New EntityRef(Of tbl_Customer)()
    End Sub

    ''' <summary>
    ''' Identity column: the database assigns the value on insert and AutoSync.OnInsert copies it
    ''' back into _col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AnimalID", DbType:="Int")> _
    Public Property col_AnimalID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal, so setting Nothing over Nothing
            ' raises no events, while Nothing over 5 counts as a change.
            If (Me._col_AnimalID.Equals(value) = False) Then
                ' Throws once an animal is loaded or assigned, since a new raw ID would disagree
                ' with it; set tbl_Animal instead.
                If Me._tbl_Animal.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_AnimalID = value
                Me.SendPropertyChanged("col_AnimalID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_CustomerID <> value) Then
                ' Same lock as col_AnimalID, here for the customer reference.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DepartmentID", DbType:="Int NOT NULL")> _
    Public Property col_DepartmentID() As Integer
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_DepartmentID <> value) Then
                ' Same lock, for the department reference.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_UserID <> value) Then
                ' Same lock, for the user reference.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Note", DbType:="NVarChar(500)")> _
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and tolerates Nothing, so "abc" to "ABC" counts as
            ' a change and Nothing to Nothing does not; the 500-character column length is not
            ' checked here.
            If (String.Equals(Me._col_Note, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Note = value
                Me.SendPropertyChanged("col_Note")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_RDate", DbType:="DateTime NOT NULL")> _
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            ' Date equality compares ticks only, so a value that differs solely in Kind raises no
            ' events and is not stored.
            If (Me._col_RDate <> value) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleNo", DbType:="Int")> _
    Public Property col_SaleNo() As Nullable(Of Integer)
        Get
            Return Me._col_SaleNo
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SaleNo.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SaleNo = value
                Me.SendPropertyChanged("col_SaleNo")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SalePrefix", DbType:="NVarChar(10)")> _
    Public Property col_SalePrefix() As String
        Get
            Return Me._col_SalePrefix
        End Get
        Set(ByVal value As String)
            ' Ordinal comparison as in col_Note; the 10-character column length is not checked by
            ' this setter.
            If (String.Equals(Me._col_SalePrefix, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SalePrefix = value
                Me.SendPropertyChanged("col_SalePrefix")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SaleYear", DbType:="Int")> _
    Public Property col_SaleYear() As Nullable(Of Integer)
        Get
            Return Me._col_SaleYear
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_SaleYear.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SaleYear = value
                Me.SendPropertyChanged("col_SaleYear")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int")> _
    Public Property col_JournalAttachmentID() As Nullable(Of Integer)
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_JournalAttachmentID.Equals(value) = False) Then
                ' Same lock as the other keys, for the journal attachment reference.
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required link: col_DepartmentID is the key on this side, matched to the department's col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Department_tbl_Sale", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set(ByVal value As tbl_Department)
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' For a new sale whose reference was never touched, assigning Nothing still runs the
            ' body, marks the reference as assigned and sets col_DepartmentID to 0.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Clearing the reference before removing from the old parent's tbl_Sales means any
                ' call back into this setter with Nothing meets an unchanged value and stops.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_Sales.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    ' The reference is already set to value, so any call back from the
                    ' collection's Add with the same department also finds no change.
                    value.tbl_Sales.Add(Me)
                    ' Writes the field directly because col_DepartmentID's setter would throw now
                    ' that the reference is assigned; no col_DepartmentID change event is raised.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' The key is a plain Integer, so clearing the department leaves it at 0 rather
                    ' than null.
                    Me._col_DepartmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The attachment's child collection is also named tbl_Sales, so the same remove and add steps
    ''' apply.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_Sale", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_JournalAttachment() As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set(ByVal value As tbl_JournalAttachment)
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_Sales.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Sales.Add(Me)
                    ' Wraps the parent's Integer ID as a Nullable to fit the optional key.
                    Me._col_JournalAttachmentID = CType(value.col_ID, Nullable(Of Integer))
                Else
                    ' Unlike the required keys, clearing this link stores null, not 0.
                    Me._col_JournalAttachmentID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional link through col_AnimalID; the steps match tbl_Department's setter.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Animal_tbl_Sale", Storage:="_tbl_Animal", ThisKey:="col_AnimalID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Animal() As tbl_Animal
        Get
            Return Me._tbl_Animal.Entity
        End Get
        Set(ByVal value As tbl_Animal)
            Dim previousValue As tbl_Animal = Me._tbl_Animal.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Animal.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Animal.Entity = Nothing
                    previousValue.tbl_Sales.Remove(Me)
                End If
                Me._tbl_Animal.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Sales.Add(Me)
                    Me._col_AnimalID = CType(value.col_ID, Nullable(Of Integer))
                Else
                    ' Clearing the animal stores null in col_AnimalID, matching the nullable Int
                    ' column.
                    Me._col_AnimalID = CType(Nothing, Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Animal")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required link through col_UserID, handled like tbl_Department.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_User_tbl_Sale", Storage:="_tbl_User", ThisKey:="col_UserID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_User() As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set(ByVal value As tbl_User)
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_Sales.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Sales.Add(Me)
                    Me._col_UserID = value.col_ID
                Else
                    ' Clearing the user leaves col_UserID at 0, the Integer default.
                    Me._col_UserID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Required link through col_CustomerID, handled like tbl_Department.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_Customer_tbl_Sale", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Customer() As tbl_Customer
        Get
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_Sales.Remove(Me)
                End If
                Me._tbl_Customer.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_Sales.Add(Me)
                    Me._col_CustomerID = value.col_ID
                Else
                    ' Clearing the customer leaves col_CustomerID at 0.
                    Me._col_CustomerID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Shared by all instances and properties; its empty name means PropertyChanging never says
    ''' which property is changing.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Raised before any field or reference changes, so subscribers see the old values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Allocates new args with the property's name only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
