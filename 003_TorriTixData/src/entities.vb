' Defines LINQ to SQL entity classes that map rows of four database objects to .NET objects:
' setting properties of user controls, validation scripts, a customer listing with phone numbers,
' and export sub-records. Three of the classes notify listeners before and after each column
' change through PropertyChanging and PropertyChanged, which a DataContext can use to track edits.
' Every setter skips the assignment and its events when the new value equals the stored one. Two
' classes pair a foreign-key column with an EntityRef, and their association setters keep both
' sides in step: they remove the entity from the old parent's child collection, add it to the new
' one and copy the parent's col_ID into the key. The customer listing class raises no events and
' marks no primary key, so LINQ to SQL can read its rows but will not submit changes for them.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
''' <summary>
''' Holds one named property value for a setting user control; col_ControlID is the foreign key to
''' tbl_SettingUserControl.col_ID and is mirrored by the _tbl_SettingUserControl reference.
''' </summary>
<Table(Name:="dbo.tbl_SettingUserControlProperty")> _
Public Class tbl_SettingUserControlProperty
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single argument object is shared and reused for every PropertyChanging event; it carries
    ''' an empty property name, so listeners learn only that some column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
             New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ControlID As Integer

    Private _col_PropertyName As String

    Private _col_Value As String

    Private _col_Date As Date

    ''' <summary>
    ''' Reference to the parent row; its HasLoadedOrAssignedValue flag decides whether col_ControlID
    ''' may still be set directly.
    ''' </summary>
    Private _tbl_SettingUserControl As EntityRef(Of tbl_SettingUserControl)

    Public Sub New()
        _tbl_SettingUserControl = New EntityRef(Of tbl_SettingUserControl)
    End Sub

    ''' <summary>
    ''' Identity key generated by the database; AutoSync.OnInsert makes LINQ to SQL copy the
    ''' generated value back into this field after an insert, so a new entity reads 0 until then.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The equality guard means that assigning the current value raises no events, so
            ' change tracking sees no edit.
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ControlID", DbType:="Int NOT NULL")> _
    Public Property col_ControlID() As Integer
        Get
            Return Me._col_ControlID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ControlID = value) _
                       = False) Then
                ' Once the parent reference has been loaded or assigned, the raw key is locked,
                ' because changing it here would let the key and the referenced entity disagree;
                ' callers must assign tbl_SettingUserControl instead.
                If Me._tbl_SettingUserControl.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ControlID = value
                Me.SendPropertyChanged("col_ControlID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_PropertyName", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property col_PropertyName() As String
        Get
            Return Me._col_PropertyName
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, so replacing an unset field
            ' counts as a change unless the new value is also Nothing.
            If (String.Equals(Me._col_PropertyName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PropertyName = value
                Me.SendPropertyChanged("col_PropertyName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Value", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)> _
    Public Property col_Value() As String
        Get
            Return Me._col_Value
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Date", DbType:="DateTime NOT NULL")> _
    Public Property col_Date() As Date
        Get
            Return Me._col_Date
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Date = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Date = value
                Me.SendPropertyChanged("col_Date")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Many-to-one link: ThisKey col_ControlID matches OtherKey col_ID on the parent, and
    ''' IsForeignKey marks this side as the one holding the key.
    ''' </summary>
    <Association(Name:="tbl_SettingUserControl_tbl_SettingUserControlProperty", Storage:="_tbl_SettingUserControl", ThisKey:="col_ControlID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_SettingUserControl() As tbl_SettingUserControl
        Get
            Return Me._tbl_SettingUserControl.Entity
        End Get
        Set(ByVal value As tbl_SettingUserControl)
            Dim previousValue As tbl_SettingUserControl = Me._tbl_SettingUserControl.Entity
            ' The second condition lets a first assignment run even when the value equals the
            ' empty reference, so assigning Nothing to a fresh entity still marks the reference as
            ' assigned and thereby locks col_ControlID.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_SettingUserControl.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The reference is cleared before Remove, so a re-entrant call of this setter
                    ' with Nothing finds previousValue equal to value with the reference already
                    ' assigned, and does nothing instead of looping.
                    Me._tbl_SettingUserControl.Entity = Nothing
                    previousValue.tbl_SettingUserControlProperties.Remove(Me)
                End If
                Me._tbl_SettingUserControl.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_SettingUserControlProperties.Add(Me)
                    ' The key is written to the backing field directly, which bypasses the locked
                    ' col_ControlID setter and its events; for example, assigning a parent whose
                    ' col_ID is 7 sets col_ControlID to 7 and raises only the
                    ' tbl_SettingUserControl notifications.
                    Me._col_ControlID = value.col_ID
                Else
                    ' Detaching sets the key to 0, the Integer default, because the NOT NULL
                    ' column cannot hold Nothing.
                    Me._col_ControlID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_SettingUserControl")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing delegate that VB generates for the event; checking
        ' it skips raising the event when nobody has subscribed.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Each call builds a fresh argument object that carries the changed property's name,
            ' unlike the shared argument used for changing.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Stores a validation script under a text key, together with who last updated it and when; it
''' tracks changes the same way as tbl_SettingUserControlProperty but has no associations.
''' </summary>
<Table(Name:="dbo.tbl_ValidationScript")> _
Public Class tbl_ValidationScript
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Key As String

    Private _col_Script As String

    Private _col_Updated As Date

    Private _col_UpdatedBy As String

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The same database-generated identity as the other entities; the value is filled in from the
    ''' database after an insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Key", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Key() As String
        Get
            Return Me._col_Key
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Key, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Key = value
                Me.SendPropertyChanged("col_Key")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The script text maps to NVarChar(MAX), so the mapping sets no length limit on it, while
    ''' col_Key and col_UpdatedBy are limited to 50 characters.
    ''' </summary>
    <Column(Storage:="_col_Script", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property col_Script() As String
        Get
            Return Me._col_Script
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Script, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Script = value
                Me.SendPropertyChanged("col_Script")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nothing in this class fills in col_Updated or col_UpdatedBy. An unset col_Updated stays at
    ''' the Date default, which lies before the start of the SQL DateTime range, and an unset
    ''' col_UpdatedBy stays Nothing against a NOT NULL column.
    ''' </summary>
    <Column(Storage:="_col_Updated", DbType:="DateTime NOT NULL")> _
    Public Property col_Updated() As Date
        Get
            Return Me._col_Updated
        End Get
        Set(ByVal value As Date)
            If ((Me._col_Updated = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Updated = value
                Me.SendPropertyChanged("col_Updated")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UpdatedBy", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_UpdatedBy() As String
        Get
            Return Me._col_UpdatedBy
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_UpdatedBy, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UpdatedBy = value
                Me.SendPropertyChanged("col_UpdatedBy")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class

''' <summary>
''' Maps dbo.vie_CustomersAndPhoneNumbers with plain properties: no member is marked as the primary
''' key and no change events are raised, so these rows can be queried but no changes to them are
''' submitted.
''' </summary>
<Table(Name:="dbo.vie_CustomersAndPhoneNumbers")> _
Public Class vie_CustomersAndPhoneNumber

    Private _col_ID As Integer

    Private _col_Customer As String

    Private _col_Address As String

    Private _col_PersonalNumber As String

    Private _PostalCode As String

    Private _Phones As String

    Private _col_UDate As System.Nullable(Of Date)

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' AutoSync.Always tells LINQ to SQL to refresh this value from the database after any insert
    ''' or update, and IsDbGenerated marks the value as produced by the database rather than by the
    ''' caller.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me._col_ID = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Customer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
    Public Property col_Customer() As String
        Get
            Return Me._col_Customer
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Customer, value) = False) Then
                Me._col_Customer = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_Address", DbType:="NVarChar(200)")> _
    Public Property col_Address() As String
        Get
            Return Me._col_Address
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Address, value) = False) Then
                Me._col_Address = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_PersonalNumber", DbType:="NVarChar(30)")> _
    Public Property col_PersonalNumber() As String
        Get
            Return Me._col_PersonalNumber
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_PersonalNumber, value) = False) Then
                Me._col_PersonalNumber = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' The Column attribute gives no Name, so the member name is used as the column name and these
    ''' members map to columns called PostalCode and Phones.
    ''' </summary>
    <Column(Storage:="_PostalCode", DbType:="NVarChar(41)")> _
    Public Property PostalCode() As String
        Get
            Return Me._PostalCode
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._PostalCode, value) = False) Then
                Me._PostalCode = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Phones arrives as one VarChar(8000) string rather than as a collection; this class does not
    ''' split or parse it.
    ''' </summary>
    <Column(Storage:="_Phones", DbType:="VarChar(8000)")> _
    Public Property Phones() As String
        Get
            Return Me._Phones
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._Phones, value) = False) Then
                Me._Phones = value
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable Equals treats two Nothing values as equal and compares the dates only when
            ' both have a value.
            If (Me._col_UDate.Equals(value) = False) Then
                Me._col_UDate = value
            End If
        End Set
    End Property
End Class

''' <summary>
''' One sub-record of an export, linked to its tbl_Export parent through col_ExportID; it holds an
''' optional reference number, XML details, an export date and cancellation data.
''' </summary>
<Table(Name:="dbo.tbl_ExportSub")> _
Public Class tbl_ExportSub
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = _
             New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ExportID As Integer

    ''' <summary>
    ''' The nullable fields model columns that allow NULL; Nothing in any of them is written to the
    ''' database as SQL NULL.
    ''' </summary>
    Private _col_RefID As System.Nullable(Of Integer)

    Private _col_Details As System.Xml.Linq.XElement

    Private _col_ExportDate As System.Nullable(Of Date)

    Private _col_IsCanceled As System.Nullable(Of Boolean)

    Private _col_CancelDate As System.Nullable(Of Date)

    Private _tbl_Export As EntityRef(Of tbl_Export)

    Public Sub New()
        _tbl_Export = New EntityRef(Of tbl_Export)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportID", DbType:="Int NOT NULL")> _
    Public Property col_ExportID() As Integer
        Get
            Return Me._col_ExportID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ExportID = value) _
                        = False) Then
                ' This is the same lock as on col_ControlID: after tbl_Export has been loaded or
                ' assigned, the parent must be changed through the association instead.
                If Me._tbl_Export.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ExportID = value
                Me.SendPropertyChanged("col_ExportID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RefID", DbType:="Int")> _
    Public Property col_RefID() As System.Nullable(Of Integer)
        Get
            Return Me._col_RefID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_RefID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RefID = value
                Me.SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves this Xml column out of the optimistic-concurrency comparison,
    ''' because SQL Server cannot compare xml values for equality.
    ''' </summary>
    <Column(Storage:="_col_Details", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_Details() As System.Xml.Linq.XElement
        Get
            Return Me._col_Details
        End Get
        Set(ByVal value As System.Xml.Linq.XElement)
            ' Object.Equals compares XElement instances by reference, so editing the same element
            ' in place never reaches this setter, while assigning a different element with
            ' identical content counts as a change.
            If (Object.Equals(Me._col_Details, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Details = value
                Me.SendPropertyChanged("col_Details")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExportDate", DbType:="DateTime")> _
    Public Property col_ExportDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ExportDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_ExportDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ExportDate = value
                Me.SendPropertyChanged("col_ExportDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsCanceled", DbType:="Bit")> _
    Public Property col_IsCanceled() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsCanceled
        End Get
        Set(ByVal value As System.Nullable(Of Boolean))
            ' col_IsCanceled and col_CancelDate are separate nullable columns; nothing in this
            ' class keeps them consistent with each other.
            If (Me._col_IsCanceled.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsCanceled = value
                Me.SendPropertyChanged("col_IsCanceled")
            End If
        End Set
    End Property

    <Column(Storage:="_col_CancelDate", DbType:="DateTime")> _
    Public Property col_CancelDate() As System.Nullable(Of Date)
        Get
            Return Me._col_CancelDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_CancelDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_CancelDate = value
                Me.SendPropertyChanged("col_CancelDate")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Export_tbl_ExportSub", Storage:="_tbl_Export", ThisKey:="col_ExportID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_Export() As tbl_Export
        Get
            Return Me._tbl_Export.Entity
        End Get
        Set(ByVal value As tbl_Export)
            Dim previousValue As tbl_Export = Me._tbl_Export.Entity
            ' This mirrors the tbl_SettingUserControl association: it unlinks from the old
            ' export's tbl_ExportSubs, links to the new one, then copies the new export's col_ID
            ' into col_ExportID, or 0 when value is Nothing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Export.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing first means that a nested call of this setter with Nothing,
                    ' arriving during Remove, sees no change and returns.
                    Me._tbl_Export.Entity = Nothing
                    previousValue.tbl_ExportSubs.Remove(Me)
                End If
                Me._tbl_Export.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_ExportSubs.Add(Me)
                    Me._col_ExportID = value.col_ID
                Else
                    Me._col_ExportID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_Export")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised with the shared empty-name argument before every column change, including changes
    ''' made through the association setter.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
