' A LINQ to SQL entity for one row of dbo.tbl_LabOrderWS, with change notification, two child
' collections and five parent links, plus read-only helpers that walk from the order to its animal
' and customer. Every column setter compares the new value with the old one. Only when they differ
' does it raise PropertyChanging, store the value and raise PropertyChanged with the property
' name. The setters of a foreign-key column refuse a change once the matching parent object is
' loaded or assigned, so such a key must be changed through the association property, which
' rewrites the key itself. The association setters also move this order between the parents'
' collections. The child collections call back into this class when items are added or removed.
Imports System
Imports System.Collections.Generic
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
#If LINQ2SQLEDMX <> "EDMX" Then
Imports System.ComponentModel
#End If

''' <summary>
''' Maps this class to the dbo.tbl_LabOrderWS table; the class name has no trailing S.
''' </summary>
<Table(Name:="dbo.tbl_LabOrderWS")>  _
Public Class tbl_LabOrderW
    Inherits EntityBase
#If LINQ2SQLEDMX <> "EDMX" Then
    Implements System.ComponentModel.INotifyPropertyChanging, INotifyPropertyChanged
#End If
    
    ''' <summary>
    ''' One shared instance, with an empty property name, is reused by every SendPropertyChanging
    ''' call, so listeners to PropertyChanging are not told which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' Identity primary key; it stays 0 on a new object until an insert reads the generated value
    ''' back.
    ''' </summary>
    Private _col_ID As Integer
    
    ''' <summary>
    ''' Key of the journal attachment this order belongs to; it is kept in step with
    ''' _tbl_JournalAttachment by the tbl_JournalAttachment setter.
    ''' </summary>
    Private _col_JournalAttachmentID As Integer
    
    Private _col_LabID As System.Nullable(Of Integer)
    
    Private _col_RDate As DateTime
    
    Private _col_SentDate As System.Nullable(Of DateTime)
    
    Private _col_Comment As String
    
    Private _col_NumberOfItems As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Nullable key of a second journal attachment, held in _tbl_JournalAttachment1 and separate
    ''' from col_JournalAttachmentID.
    ''' </summary>
    Private _col_OrderFormInstanceJournalAttachmentID As System.Nullable(Of Integer)
    
    Private _col_UserID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Status key pointing at tbl_EnumValue; the column is NOT NULL.
    ''' </summary>
    Private _col_StatusEnumID As Integer
    
    ''' <summary>
    ''' Key of the ordering user, kept in step with _tbl_User.
    ''' </summary>
    Private _col_OrderedByUserID As Integer
    
    Private _col_LabLinkID As String
    
    Private _col_EquipmentCode As String
    
    Private _col_DepartmentID As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' Results whose col_LabOrderID equals this order's col_ID; created in the constructor with
    ''' attach and detach callbacks.
    ''' </summary>
    Private _tbl_LabResultWs As EntitySet(Of tbl_LabResultW)
    
    Private _tbl_LabOrderSubWs As EntitySet(Of tbl_LabOrderSubW)
    
    Private _tbl_Department As EntityRef(Of tbl_Department)
    
    Private _tbl_EnumValue As EntityRef(Of tbl_EnumValue)
    
    ''' <summary>
    ''' This and _tbl_JournalAttachment1 both point at tbl_JournalAttachment, through two different
    ''' keys.
    ''' </summary>
    Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
    
    Private _tbl_JournalAttachment1 As EntityRef(Of tbl_JournalAttachment)
    
    Private _tbl_User As EntityRef(Of tbl_User)
    
#If LINQ2SQLEDMX <> "EDMX" Then
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End If
    
    
    ''' <summary>
    ''' Returns the identity key, so it is 0 for an order that has not yet been inserted.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
    
    Public ReadOnly Property Customer As tbl_Customer
        Get
            ' The customer is reached only through the animal; a missing link anywhere on that
            ' path gives Nothing.
            Dim tmpAnimal As tbl_Animal = Me.Animal
            If Not (tmpAnimal Is Nothing) Then
                Return tmpAnimal.tbl_Customer
            End If
            Return Nothing
        End Get
    End Property
    
''' <summary>
''' dohvata ime Customera (vlasnika) lucnog ljubimca
''' </summary>
    Public ReadOnly Property CustomerName As String
        Get
            ' Nothing when there is no customer; otherwise the customer's col_Customer, which may
            ' itself be Nothing.
            Dim c As tbl_Customer = Customer
            If Not c Is Nothing Then
                Return c.col_Customer
            End If
            Return Nothing
        End Get
    End Property
    
    Public ReadOnly Property Animal As tbl_Animal
        Get
            ' The path is journal attachment, then its journal, then that journal's animal; each
            ' missing step gives Nothing, and the journal's tbl_Animal may also be Nothing.
            If Not tbl_JournalAttachment Is Nothing AndAlso Not tbl_JournalAttachment.tbl_Journal Is Nothing Then
                Return tbl_JournalAttachment.tbl_Journal.tbl_Animal
            End If
            Return Nothing
        End Get
    End Property
    
''' <summary>
''' dohvata ime ljubimca od kojeg je uzet uzorak
''' </summary>
    Public ReadOnly Property AnimalName As String
        Get
            ' Reuses Animal, so it returns Nothing under the same conditions, or when the animal
            ' has no col_Name.
            Dim a As tbl_Animal = Animal
            If Not (a Is Nothing) Then
                Return a.col_Name
            End If
            Return Nothing
        End Get
    End Property
    
    ''' <summary>
    ''' The EntitySets must be built here with their callbacks, because the association properties
    ''' use them from the first access.
    ''' </summary>
    Public Sub New()
        MyBase.New
        ' The two delegates make each tbl_LabResultW added to or removed from this set point its
        ' tbl_LabOrderW back at this order or clear it.
        Me._tbl_LabResultWs = New EntitySet(Of tbl_LabResultW)(AddressOf Me.attach_tbl_LabResultWs, AddressOf Me.detach_tbl_LabResultWs)
        Me._tbl_LabOrderSubWs = New EntitySet(Of tbl_LabOrderSubW)(AddressOf Me.attach_tbl_LabOrderSubWs, AddressOf Me.detach_tbl_LabOrderSubWs)
        ' EntityRef is a structure, so assigning Nothing gives its default state, with nothing
        ' loaded or assigned.
        Me._tbl_Department = Nothing
        Me._tbl_EnumValue = Nothing
        Me._tbl_JournalAttachment = Nothing
        Me._tbl_JournalAttachment1 = Nothing
        Me._tbl_User = Nothing
    End Sub
    
    ''' <summary>
    ''' The key is generated by the database, and AutoSync.OnInsert copies it back into _col_ID
    ''' after an insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Assigning the current value raises no events, so no change is recorded.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>  _
    Public Property col_JournalAttachmentID As Integer
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set
            If ((Me._col_JournalAttachmentID = value)  _
                        = false) Then
                ' Once the tbl_JournalAttachment object is loaded or assigned, changing the raw
                ' key would leave the key and the object disagreeing, so this throws
                ' ForeignKeyReferenceAlreadyHasValueException; set tbl_JournalAttachment instead.
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabID", DbType:="Int")>  _
    Public Property col_LabID As System.Nullable(Of Integer)
        Get
            Return Me._col_LabID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal, so assigning Nothing to a key
            ' that is already Nothing raises no events.
            If (Me._col_LabID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_LabID = value
                Me.SendPropertyChanged("col_LabID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>  _
    Public Property col_RDate As Date
        Get
            Return Me._col_RDate
        End Get
        Set
            If ((Me._col_RDate = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_SentDate", DbType:="DateTime")>  _
    Public Property col_SentDate As System.Nullable(Of Date)
        Get
            Return Me._col_SentDate
        End Get
        Set
            If (Me._col_SentDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_SentDate = value
                Me.SendPropertyChanged("col_SentDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Comment", DbType:="NVarChar(MAX)")>  _
    Public Property col_Comment As String
        Get
            Return Me._col_Comment
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side; Nothing and an empty string
            ' count as different, so switching between them raises events.
            If (String.Equals(Me._col_Comment, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Comment = value
                Me.SendPropertyChanged("col_Comment")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_NumberOfItems", DbType:="Int")>  _
    Public Property col_NumberOfItems As System.Nullable(Of Integer)
        Get
            Return Me._col_NumberOfItems
        End Get
        Set
            If (Me._col_NumberOfItems.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_NumberOfItems = value
                Me.SendPropertyChanged("col_NumberOfItems")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_OrderFormInstanceJournalAttachmentID", DbType:="Int")>  _
    Public Property col_OrderFormInstanceJournalAttachmentID As System.Nullable(Of Integer)
        Get
            Return Me._col_OrderFormInstanceJournalAttachmentID
        End Get
        Set
            If (Me._col_OrderFormInstanceJournalAttachmentID.Equals(value) = false) Then
                ' The same guard as for col_JournalAttachmentID, here tied to the second
                ' attachment link, _tbl_JournalAttachment1.
                If Me._tbl_JournalAttachment1.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_OrderFormInstanceJournalAttachmentID = value
                Me.SendPropertyChanged("col_OrderFormInstanceJournalAttachmentID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID As System.Nullable(Of Integer)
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
    
    <Column(Storage:="_col_StatusEnumID", DbType:="Int NOT NULL")>  _
    Public Property col_StatusEnumID As Integer
        Get
            Return Me._col_StatusEnumID
        End Get
        Set
            If ((Me._col_StatusEnumID = value)  _
                        = false) Then
                ' Blocks a raw status change after tbl_EnumValue is loaded or assigned; change the
                ' status through tbl_EnumValue.
                If Me._tbl_EnumValue.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_StatusEnumID = value
                Me.SendPropertyChanged("col_StatusEnumID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_OrderedByUserID", DbType:="Int NOT NULL")>  _
    Public Property col_OrderedByUserID As Integer
        Get
            Return Me._col_OrderedByUserID
        End Get
        Set
            If ((Me._col_OrderedByUserID = value)  _
                        = false) Then
                ' Blocks a raw change of the ordering user after tbl_User is loaded or assigned.
                If Me._tbl_User.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_OrderedByUserID = value
                Me.SendPropertyChanged("col_OrderedByUserID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LabLinkID", DbType:="NVarChar(100)")>  _
    Public Property col_LabLinkID As String
        Get
            Return Me._col_LabLinkID
        End Get
        Set
            If (String.Equals(Me._col_LabLinkID, value) = false) Then
                Me.SendPropertyChanging
                Me._col_LabLinkID = value
                Me.SendPropertyChanged("col_LabLinkID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_EquipmentCode", DbType:="NVarChar(100)")>  _
    Public Property col_EquipmentCode As String
        Get
            Return Me._col_EquipmentCode
        End Get
        Set
            If (String.Equals(Me._col_EquipmentCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_EquipmentCode = value
                Me.SendPropertyChanged("col_EquipmentCode")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_DepartmentID", DbType:="Int")>  _
    Public Property col_DepartmentID As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            If (Me._col_DepartmentID.Equals(value) = false) Then
                ' Blocks a raw department change after tbl_Department is loaded or assigned.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_LabOrderW_tbl_LabResultW", Storage:="_tbl_LabResultWs", ThisKey:="col_ID", OtherKey:="col_LabOrderID")>  _
    Public Property tbl_LabResultWs As EntitySet(Of tbl_LabResultW)
        Get
            Return Me._tbl_LabResultWs
        End Get
        Set
            ' Assign replaces the set's contents, and the attach and detach callbacks run for the
            ' entities added and removed.
            Me._tbl_LabResultWs.Assign(value)
        End Set
    End Property
    
    <Association(Name:="tbl_LabOrderW_tbl_LabOrderSubW", Storage:="_tbl_LabOrderSubWs", ThisKey:="col_ID", OtherKey:="col_LabOrderID")>  _
    Public Property tbl_LabOrderSubWs As EntitySet(Of tbl_LabOrderSubW)
        Get
            Return Me._tbl_LabOrderSubWs
        End Get
        Set
            ' Replacing the sub-items runs attach_tbl_LabOrderSubWs and detach_tbl_LabOrderSubWs
            ' for each entity added or removed.
            Me._tbl_LabOrderSubWs.Assign(value)
        End Set
    End Property
    
    <Association(Name:="tbl_Department_tbl_LabOrderW", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Department As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            ' The setter runs when the department differs, or when the link has not yet been
            ' loaded or assigned, so even a first assignment of Nothing marks the link as
            ' assigned.
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            If (Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    ' This order leaves the previous department's tbl_LabOrderWs before the new
                    ' link is stored, so it never stays in two departments' collections.
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_LabOrderWs.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderWs.Add(Me)
                    ' Writes the field directly and not through col_DepartmentID, whose guard
                    ' would throw now that the link holds a value. For example, assigning a
                    ' department whose col_ID is 7 sets _col_DepartmentID to 7.
                    Me._col_DepartmentID = value.col_ID
                Else
                    ' Clearing the department makes the nullable key Nothing.
                    Me._col_DepartmentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_EnumValue_tbl_LabOrderW", Storage:="_tbl_EnumValue", ThisKey:="col_StatusEnumID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_EnumValue As tbl_EnumValue
        Get
            Return Me._tbl_EnumValue.Entity
        End Get
        Set
            ' The same swap as for tbl_Department: leave the old status's tbl_LabOrderWs, join the
            ' new one and copy its col_ID into the key.
            Dim previousValue As tbl_EnumValue = Me._tbl_EnumValue.Entity
            If (Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_EnumValue.HasLoadedOrAssignedValue = false) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_EnumValue.Entity = Nothing
                    previousValue.tbl_LabOrderWs.Remove(Me)
                End If
                Me._tbl_EnumValue.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderWs.Add(Me)
                    Me._col_StatusEnumID = value.col_ID
                Else
                    ' The key is not nullable, so clearing the status stores CType(Nothing,
                    ' Integer), which is 0.
                    Me._col_StatusEnumID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_EnumValue")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_JournalAttachment_tbl_LabOrderW", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_JournalAttachment As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            If (Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_LabOrderWs.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderWs.Add(Me)
                    Me._col_JournalAttachmentID = value.col_ID
                Else
                    ' Clearing the attachment sets the non-nullable key to 0.
                    Me._col_JournalAttachmentID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This second link to tbl_JournalAttachment uses col_OrderFormInstanceJournalAttachmentID and
    ''' the parent's tbl_LabOrderWs1 collection, not tbl_LabOrderWs.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_LabOrderW1", Storage:="_tbl_JournalAttachment1", ThisKey:="col_OrderFormInstanceJournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_JournalAttachment1 As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment1.Entity
        End Get
        Set
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment1.Entity
            If (Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_JournalAttachment1.HasLoadedOrAssignedValue = false) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalAttachment1.Entity = Nothing
                    ' It is removed from tbl_LabOrderWs1, which matches this second association.
                    previousValue.tbl_LabOrderWs1.Remove(Me)
                End If
                Me._tbl_JournalAttachment1.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderWs1.Add(Me)
                    Me._col_OrderFormInstanceJournalAttachmentID = value.col_ID
                Else
                    ' This key is nullable, so clearing the link stores Nothing here and not 0.
                    Me._col_OrderFormInstanceJournalAttachmentID = Nothing
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment1")
            End If
        End Set
    End Property
    
    <Association(Name:="tbl_User_tbl_LabOrderW", Storage:="_tbl_User", ThisKey:="col_OrderedByUserID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_User As tbl_User
        Get
            Return Me._tbl_User.Entity
        End Get
        Set
            ' The user link follows the same swap, with col_OrderedByUserID as the key.
            Dim previousValue As tbl_User = Me._tbl_User.Entity
            If (Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_User.HasLoadedOrAssignedValue = false) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_User.Entity = Nothing
                    previousValue.tbl_LabOrderWs.Remove(Me)
                End If
                Me._tbl_User.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_LabOrderWs.Add(Me)
                    Me._col_OrderedByUserID = value.col_ID
                Else
                    ' Clearing the user leaves col_OrderedByUserID at 0, because the field is a
                    ' plain Integer.
                    Me._col_OrderedByUserID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_User")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Called before every field change, with the shared empty-name arguments.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' Called after the change, with new arguments that carry the property or association name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
    
    ''' <summary>
    ''' Runs when an entity is added to tbl_LabResultWs. It raises PropertyChanging on this order,
    ''' then points the result's tbl_LabOrderW at this order.
    ''' </summary>
    Private Sub attach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging
        entity.tbl_LabOrderW = Me
    End Sub
    
    ''' <summary>
    ''' Runs when a result is removed from the set; it clears that result's tbl_LabOrderW.
    ''' </summary>
    Private Sub detach_tbl_LabResultWs(ByVal entity As tbl_LabResultW)
        Me.SendPropertyChanging
        entity.tbl_LabOrderW = Nothing
    End Sub
    
    ''' <summary>
    ''' The callback for tbl_LabOrderSubWs additions; it links the sub-item back to this order.
    ''' </summary>
    Private Sub attach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging
        entity.tbl_LabOrderW = Me
    End Sub
    
    ''' <summary>
    ''' The callback for removals from tbl_LabOrderSubWs; it clears the sub-item's tbl_LabOrderW.
    ''' </summary>
    Private Sub detach_tbl_LabOrderSubWs(ByVal entity As tbl_LabOrderSubW)
        Me.SendPropertyChanging
        entity.tbl_LabOrderW = Nothing
    End Sub
    
End Class
