' Maps three SQL Server tables (dbo.tbl_MailMerge, dbo.tbl_MailMerge2 and dbo.tbl_LockIndex) to
' LINQ to SQL entity classes by means of Table, Column and Association attributes. Every property
' setter follows the same order: compare with the stored value, raise PropertyChanging, write the
' field, then raise PropertyChanged with the property name, which lets a DataContext record the
' old state before any edit. Foreign key columns and their association properties share a field,
' so setting the reference also rewrites the key, and changing the key directly is refused once a
' reference is held. The parent side of a relation keeps an EntitySet whose attach and detach
' callbacks set each child's back reference.
Option Infer On

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_MailMerge")>
Partial Public Class tbl_MailMerge
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty property name is reused for every PropertyChanging
    ''' event, so listeners learn that some member is about to change but not which one.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Backing fields are named in each Column Storage argument, so LINQ to SQL writes them
    ''' directly when it loads a row, and no change events fire during materialization.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_CustomerID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Address As String
    Private _col_Animal As String
    Private _col_City As String
    Private _col_Email As String
    Private _col_Owner As String
    Private _col_RDate As Date
    Private _col_ZipCode As String
    ''' <summary>
    ''' Holds the parent customer lazily; its HasLoadedOrAssignedValue flag decides whether
    ''' col_CustomerID may still be set directly.
    ''' </summary>
    Private _tbl_Customer As EntityRef(Of tbl_Customer)

    Public Sub New()
        MyBase.New()
        ' EntityRef is a structure, so CType(Nothing, ...) gives its default: no entity, and
        ' HasLoadedOrAssignedValue is False.
        Me._tbl_Customer = CType(Nothing, EntityRef(Of tbl_Customer))
    End Sub

    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means SQL Server's IDENTITY supplies the value, which
    ''' is read back into _col_ID after SubmitChanges inserts the row; a value set here before
    ''' insert is not what ends up stored.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the current value does nothing, so no change events fire and the row is
            ' not marked as modified.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Foreign key column that the tbl_Customer association uses as ThisKey; the association setter
    ''' below writes this field too.
    ''' </summary>
    <Column(Storage:="_col_CustomerID", DbType:="Int NOT NULL")>
    Public Property col_CustomerID() As Integer
        Get
            Return Me._col_CustomerID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_CustomerID = value) = False) Then
                ' Once the customer reference has been loaded or assigned, the key and reference
                ' must stay in agreement, so a direct key change throws
                ' ForeignKeyReferenceAlreadyHasValueException; set tbl_Customer instead. Assigning
                ' the same key never reaches this check.
                If Me._tbl_Customer.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_CustomerID = value
                Me.SendPropertyChanged("col_CustomerID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals treats two Nothing values as equal and Nothing against 5 as
            ' different, so clearing a set value still counts as a change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Address", DbType:="NVarChar(50)")>
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "abc" to "ABC" counts as a change.
            If (String.Equals(Me._col_Address, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Address = value
                Me.SendPropertyChanged("col_Address")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Animal", DbType:="NVarChar(100)")>
    Public Property col_Animal() As String
        Get
            Return Me._col_Animal
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Animal, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Animal = value
                Me.SendPropertyChanged("col_Animal")
            End If
        End Set
    End Property

    <Column(Storage:="_col_City", DbType:="NVarChar(50)")>
    Public Property col_City() As String
        Get
            Return Me._col_City
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_City, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_City = value
                Me.SendPropertyChanged("col_City")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Email", DbType:="NVarChar(100)")>
    Public Property col_Email() As String
        Get
            Return Me._col_Email
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Email, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Email = value
                Me.SendPropertyChanged("col_Email")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull:=False declares the column NOT NULL in the mapping; the setter itself does not
    ''' reject Nothing.
    ''' </summary>
    <Column(Storage:="_col_Owner", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Owner() As String
        Get
            Return Me._col_Owner
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Owner, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Owner = value
                Me.SendPropertyChanged("col_Owner")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date is a value type, so this column can never hold Nothing on the .NET side, unlike the
    ''' nullable col_UserID.
    ''' </summary>
    <Column(Storage:="_col_RDate", DbType:="DateTime NOT NULL")>
    Public Property col_RDate() As Date
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_RDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ZipCode", DbType:="NVarChar(30)")>
    Public Property col_ZipCode() As String
        Get
            Return Me._col_ZipCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_ZipCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ZipCode = value
                Me.SendPropertyChanged("col_ZipCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one link: this row's col_CustomerID matches tbl_Customer.col_ID, and this side holds
    ''' the foreign key.
    ''' </summary>
    <Association(Name:="tbl_Customer_tbl_MailMerge", Storage:="_tbl_Customer", ThisKey:="col_CustomerID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Customer() As tbl_Customer
        Get
            ' Reading Entity may trigger a deferred load of the customer from the database when
            ' the row came from a DataContext.
            Return Me._tbl_Customer.Entity
        End Get
        Set(ByVal value As tbl_Customer)
            ' Reading Entity here can load the old customer, which is needed so this row can be
            ' taken out of that customer's collection.
            Dim previousValue As tbl_Customer = Me._tbl_Customer.Entity
            ' The OrElse branch lets even Nothing be assigned while the reference is unloaded,
            ' which marks it assigned. Example: on a new row, setting tbl_Customer = Nothing sets
            ' _col_CustomerID to 0 and afterwards a direct col_CustomerID change throws.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_Customer.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' Entity is cleared before removing this row from the old customer's
                    ' collection, so that if the removal calls back into this setter with Nothing,
                    ' the check above finds nothing to change.
                    Me._tbl_Customer.Entity = Nothing
                    previousValue.tbl_MailMerges.Remove(Me)
                End If
                ' The new entity is stored before the Add below, so any callback from the
                ' customer's collection that assigns this row back sees an equal, assigned value
                ' and returns at once.
                Me._tbl_Customer.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MailMerges.Add(Me)
                    ' Writes the field rather than calling the col_CustomerID setter, which would
                    ' throw now that the reference is assigned. Example: assigning a customer
                    ' whose col_ID is 7 sets the key to 7, with only the tbl_Customer change event
                    ' raised.
                    Me._col_CustomerID = value.col_ID
                Else
                    ' CType(Nothing, Integer) is 0, because the key column is not nullable and so
                    ' cannot be cleared to NULL.
                    Me._col_CustomerID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Customer")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Overridable so that a subclass can intercept or add to change notification; every setter
    ''' here calls it before writing.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' A fresh argument object is made on each call because it carries the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class

#If False Then ' left out of the build: tbl_MailMerge2 is built from MailMergeMethods.vb
<Table(Name:="dbo.tbl_MailMerge2")>
Partial Public Class tbl_MailMerge2
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Same shared empty-name argument pattern as in tbl_MailMerge, kept per class because the
    ''' field is private.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_Date As Nullable(Of Date)
    Private _col_MailmergeDescription As String
    Private _col_RichText As String
    Private _col_SmsText As String
    Private _col_SendMethodEnumID As Nullable(Of Integer)
    Private _col_Comments As String
    Private _col_UserID As Nullable(Of Integer)
    Private _col_DepartmentID As Nullable(Of Integer)
    ''' <summary>
    ''' One-to-many collection of child rows whose col_MailMergeID matches this row's col_ID.
    ''' </summary>
    Private _tbl_MailMergeCustomer2s As EntitySet(Of tbl_MailMergeCustomer2)
    ''' <summary>
    ''' Holds the send method lazily; its HasLoadedOrAssignedValue flag guards direct changes to
    ''' col_SendMethodEnumID.
    ''' </summary>
    Private _tbl_MailMergeSendMethod As EntityRef(Of tbl_MailMergeSendMethod)

    Public Sub New()
        MyBase.New()
        ' The EntitySet calls attach when a child is added and detach when one is removed, so the
        ' child's back reference follows the collection.
        Me._tbl_MailMergeCustomer2s = New EntitySet(Of tbl_MailMergeCustomer2)(AddressOf Me.attach_tbl_MailMergeCustomer2s, AddressOf Me.detach_tbl_MailMergeCustomer2s)
        Me._tbl_MailMergeSendMethod = CType(Nothing, EntityRef(Of tbl_MailMergeSendMethod))
    End Sub

    ''' <summary>
    ''' Identity primary key filled in by the database on insert, as in tbl_MailMerge.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime")>
    Public Property col_Date() As Nullable(Of Date)
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Nullable(Of Date))
            If (Me._col_Date.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MailmergeDescription", DbType:="NVarChar(100)")>
    Public Property col_MailmergeDescription() As String
        Get
            Return Me._col_MailmergeDescription
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_MailmergeDescription, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_MailmergeDescription = value
                Me.SendPropertyChanged("col_MailmergeDescription")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RichText", DbType:="NVarChar(MAX)")>
    Public Property col_RichText() As String
        Get
            Return Me._col_RichText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_RichText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RichText = value
                Me.SendPropertyChanged("col_RichText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SmsText", DbType:="NVarChar(300)")>
    Public Property col_SmsText() As String
        Get
            Return Me._col_SmsText
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SmsText, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SmsText = value
                Me.SendPropertyChanged("col_SmsText")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SendMethodEnumID", DbType:="Int")>
    Public Property col_SendMethodEnumID() As Nullable(Of Integer)
        Get
            Return Me._col_SendMethodEnumID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Unlike the customer key above, this key is nullable, so Nothing is a legal unlinked
            ' state.
            If (Me._col_SendMethodEnumID.Equals(value) = False) Then
                ' Changing the key while a send method reference is held would leave the two out
                ' of step, so it throws; assign tbl_MailMergeSendMethod instead.
                If Me._tbl_MailMergeSendMethod.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SendMethodEnumID = value
                Me.SendPropertyChanged("col_SendMethodEnumID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Comments", DbType:="NVarChar(500)")>
    Public Property col_Comments() As String
        Get
            Return Me._col_Comments
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Comments, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Comments = value
                Me.SendPropertyChanged("col_Comments")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_DepartmentID", DbType:="Int")>
    Public Property col_DepartmentID() As Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_DepartmentID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent side of the relation; it holds no foreign key, and ThisKey col_ID is matched to the
    ''' child's col_MailMergeID.
    ''' </summary>
    <Association(Name:="tbl_MailMerge2_tbl_MailMergeCustomer2", Storage:="_tbl_MailMergeCustomer2s", ThisKey:="col_ID", OtherKey:="col_MailMergeID")>
    Public Property tbl_MailMergeCustomer2s() As EntitySet(Of tbl_MailMergeCustomer2)
        Get
            Return Me._tbl_MailMergeCustomer2s
        End Get
        Set(ByVal value As EntitySet(Of tbl_MailMergeCustomer2))
            ' Assign replaces the contents of the existing set with those of value rather than
            ' swapping the instance, so the attach and detach callbacks wired in the constructor
            ' stay in effect.
            Me._tbl_MailMergeCustomer2s.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one link whose key col_SendMethodEnumID matches tbl_MailMergeSendMethod.col_ID.
    ''' </summary>
    <Association(Name:="tbl_MailMergeSendMethod_tbl_MailMerge2", Storage:="_tbl_MailMergeSendMethod", ThisKey:="col_SendMethodEnumID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MailMergeSendMethod() As tbl_MailMergeSendMethod
        Get
            Return Me._tbl_MailMergeSendMethod.Entity
        End Get
        Set(ByVal value As tbl_MailMergeSendMethod)
            Dim previousValue As tbl_MailMergeSendMethod = Me._tbl_MailMergeSendMethod.Entity
            ' Runs when the entity differs or the reference was never loaded or assigned, so even
            ' assigning Nothing to a fresh row marks it assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_MailMergeSendMethod.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' Cleared before the Remove so that a re-entrant call with Nothing finds no
                    ' change to make.
                    Me._tbl_MailMergeSendMethod.Entity = Nothing
                    previousValue.tbl_MailMerge2s.Remove(Me)
                End If
                Me._tbl_MailMergeSendMethod.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_MailMerge2s.Add(Me)
                    ' The non-null col_ID is wrapped in a Nullable; for a send method with col_ID
                    ' 3 the key becomes 3.
                    Me._col_SendMethodEnumID = New Nullable(Of Integer)(value.col_ID)
                Else
                    ' An empty Nullable, so an unlinked row stores NULL in the key column rather
                    ' than 0 as in tbl_MailMerge.
                    Me._col_SendMethodEnumID = New Nullable(Of Integer)()
                End If
                Me.SendPropertyChanged("tbl_MailMergeSendMethod")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub

    ''' <summary>
    ''' Raises PropertyChanging on this parent before pointing the child at it, then sets the
    ''' child's association property, which keeps its foreign key in agreement.
    ''' </summary>
    Private Sub attach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Me
    End Sub

    ''' <summary>
    ''' Clears the child's back reference when it leaves the collection; through the child's setter
    ''' this also clears its key.
    ''' </summary>
    Private Sub detach_tbl_MailMergeCustomer2s(ByVal entity As tbl_MailMergeCustomer2)
        Me.SendPropertyChanging()
        entity.tbl_MailMerge2 = Nothing
    End Sub
End Class
#End If


<Table(Name:="dbo.tbl_LockIndex")>
Partial Public Class tbl_LockIndex
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared, empty-name argument reused for every PropertyChanging event of this class.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_IndexNo As Integer
    Private _col_Interval As String
    Private _col_LanguageCode As String
    Private _col_TimeText1 As String
    Private _col_TimeText2 As String

    ''' <summary>
    ''' Has no associations, so the constructor has no EntityRef or EntitySet to set up.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' Identity primary key; the value is generated by SQL Server and synced back after insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so rows with no user are allowed; Nothing compared with Nothing raises no events.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-nullable integer column; a new instance starts at 0 until it is assigned.
    ''' </summary>
    <Column(Storage:="_col_IndexNo", DbType:="Int NOT NULL")>
    Public Property col_IndexNo() As Integer
        Get
            Return Me._col_IndexNo
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IndexNo = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IndexNo = value
                Me.SendPropertyChanged("col_IndexNo")
            End If
        End Set
    End Property

    ''' <summary>
    ''' This and the three text columns below are NOT NULL in the mapping, but a new instance starts
    ''' with Nothing in each, so they must all be set before the row is submitted.
    ''' </summary>
    <Column(Storage:="_col_Interval", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Interval() As String
        Get
            Return Me._col_Interval
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Interval, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Interval = value
                Me.SendPropertyChanged("col_Interval")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return Me._col_LanguageCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_LanguageCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LanguageCode = value
                Me.SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same ordinal, null-aware comparison as the other text columns.
    ''' </summary>
    <Column(Storage:="_col_TimeText1", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_TimeText1() As String
        Get
            Return Me._col_TimeText1
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TimeText1, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TimeText1 = value
                Me.SendPropertyChanged("col_TimeText1")
            End If
        End Set
    End Property

    <Column(Storage:="_col_TimeText2", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_TimeText2() As String
        Get
            Return Me._col_TimeText2
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_TimeText2, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_TimeText2 = value
                Me.SendPropertyChanged("col_TimeText2")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised by every setter before its field is written, so change tracking sees the previous
    ''' state.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
    End Sub

    ''' <summary>
    ''' Raised after the field is written, carrying the property name, so bound views can refresh
    ''' just that column.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
    End Sub
End Class
