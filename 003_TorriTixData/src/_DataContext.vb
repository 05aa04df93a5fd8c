' Maps SQL Server tables to LINQ to SQL entity classes: each class names its table, and each
' property's Column attribute points Storage at a private field that LINQ to SQL fills directly
' when it loads a row, bypassing the setter. The setters compare the old and new value and, in the
' classes that implement INotifyPropertyChanging and INotifyPropertyChanged, raise Changing before
' the write and Changed after it, so a DataContext can track edits. Parent classes hold EntitySet
' collections of child rows. Their attach and detach callbacks set or clear each child's reference
' back to the parent, keeping both sides of an association consistent.
Imports System.Data.Linq.Mapping
Imports System.Data.Linq
Imports System.ComponentModel

#If False Then ' left out of the build: tbl_TaxGroup, tbl_Temp and tbl_TestComputerName are built from Generated.vb
''' <summary>
''' Entity for one row of dbo.tbl_TaxGroup, acting as the parent side of two one-to-many
''' associations (accounts and tax group periods) that both join on this row's col_ID.
''' </summary>
<Table(Name:="dbo.tbl_TaxGroup")>
Public Class tbl_TaxGroup
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Name As String

    ''' <summary>
    ''' Created once in the constructor and never replaced; the tbl_Accounts setter copies items
    ''' into this same instance instead of swapping it.
    ''' </summary>
    Private _tbl_Accounts As EntitySet(Of tbl_Account)

    Private _tbl_TaxGroupPeriods As EntitySet(Of tbl_TaxGroupPeriod)

    ''' <summary>
    ''' The sets must exist before any getter runs, because the association getters return the
    ''' fields as they are. Passing the attach and detach delegates makes every add to or remove
    ''' from a set call back into this object.
    ''' </summary>
    Public Sub New()
        Me._tbl_Accounts = New EntitySet(Of tbl_Account)(AddressOf Me.attach_tbl_Accounts, AddressOf Me.detach_tbl_Accounts)
        Me._tbl_TaxGroupPeriods = New EntitySet(Of tbl_TaxGroupPeriod)(AddressOf Me.attach_tbl_TaxGroupPeriods, AddressOf Me.detach_tbl_TaxGroupPeriods)
    End Sub

    ''' <summary>
    ''' Identity column generated by the database. With AutoSync.OnInsert, after SubmitChanges
    ''' inserts the row, the new value is read back into _col_ID, so a fresh object shows 0 here
    ''' until then.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' Events fire only on a real change; assigning 7 over 7 raises nothing, so the change
            ' tracker does not see an edit.
            If ((Me._col_ID = value)  _
                        = false) Then
                ' Changing is raised before the field is written so a listener can still read the
                ' old value; Changed follows with the property name once the new value is in
                ' place.
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals treats two Nothing values as equal and Nothing against a value as
            ' different, so assigning 5 over Nothing raises both events while Nothing over Nothing
            ' raises none.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter checks neither the 50-character length nor the non-null rule declared here; those
    ''' come from the mapping and the database when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "Tax" to "tax" counts as a change and raises both events.
            If (String.Equals(Me._col_Name, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Yields the tbl_Account rows whose col_TaxGroupID equals this row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_TaxGroup_tbl_Account", Storage:="_tbl_Accounts", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")> _
    Public Property tbl_Accounts() As EntitySet(Of tbl_Account)
        Get
            Return Me._tbl_Accounts
        End Get
        Set
            ' Assign reloads the existing set from value rather than replacing the field, so the
            ' attach and detach callbacks wired in the constructor still run for the items that
            ' enter or leave.
            Me._tbl_Accounts.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_TaxGroup_tbl_TaxGroupPeriod", Storage:="_tbl_TaxGroupPeriods", ThisKey:="col_ID", OtherKey:="col_TaxGroupID")> _
    Public Property tbl_TaxGroupPeriods() As EntitySet(Of tbl_TaxGroupPeriod)
        Get
            Return Me._tbl_TaxGroupPeriods
        End Get
        Set
            Me._tbl_TaxGroupPeriods.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' One shared instance with an empty property name is reused for every Changing event on every
    ''' object, so listeners learn that the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        ' Raises only when someone has subscribed; with no handler the call does nothing.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike Changing, a new args object is built for each call so the property name reaches
    ''' listeners.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Signals Changing on this parent before linking, then points the child's tbl_TaxGroup at this
    ''' object so the child's side matches the set it was just added to.
    ''' </summary>
    Private Sub attach_tbl_Accounts(ByVal entity As tbl_Account)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub

    ''' <summary>
    ''' Called when an account leaves the set; clearing the child's reference keeps it from still
    ''' pointing at this group.
    ''' </summary>
    Private Sub detach_tbl_Accounts(ByVal entity As tbl_Account)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub

    Private Sub attach_tbl_TaxGroupPeriods(ByVal entity As tbl_TaxGroupPeriod)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Me
    End Sub

    Private Sub detach_tbl_TaxGroupPeriods(ByVal entity As tbl_TaxGroupPeriod)
        Me.SendPropertyChanging
        entity.tbl_TaxGroup = Nothing
    End Sub
End Class

#Region " Special Tables "

''' <summary>
''' Holds 13 fixed-width text columns plus a few others. It raises no change events and has no
''' associations; the setters only store the value when it differs.
''' </summary>
<Table(Name:="dbo.tbl_Temp")> _
Public Class tbl_Temp

    Private _col_1 As String

    Private _col_2 As String

    Private _col_3 As String

    Private _col_4 As String

    Private _col_5 As String

    Private _col_6 As String

    Private _col_7 As String

    Private _col_8 As String

    Private _col_9 As String

    Private _col_10 As String

    Private _col_11 As String

    Private _col_12 As String

    Private _col_13 As String

    Private _col_test As String

    Private _col_epost As String

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_TotalAmount As System.Nullable(Of Decimal)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Char(50) is fixed length, so SQL Server pads stored values with trailing spaces: "ab" comes
    ''' back as "ab" followed by 48 spaces, and String.Equals then treats it as different from "ab".
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_1", DbType:="Char(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_1() As String
        Get
            Return Me._col_1
        End Get
        Set
            If (String.Equals(Me._col_1, value) = false) Then
                Me._col_1 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_2", DbType:="Char(50)")> _
    Public Property col_2() As String
        Get
            Return Me._col_2
        End Get
        Set
            If (String.Equals(Me._col_2, value) = false) Then
                Me._col_2 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_3", DbType:="Char(50)")> _
    Public Property col_3() As String
        Get
            Return Me._col_3
        End Get
        Set
            If (String.Equals(Me._col_3, value) = false) Then
                Me._col_3 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_4", DbType:="Char(50)")> _
    Public Property col_4() As String
        Get
            Return Me._col_4
        End Get
        Set
            If (String.Equals(Me._col_4, value) = false) Then
                Me._col_4 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_5", DbType:="Char(50)")> _
    Public Property col_5() As String
        Get
            Return Me._col_5
        End Get
        Set
            If (String.Equals(Me._col_5, value) = false) Then
                Me._col_5 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_6", DbType:="Char(50)")> _
    Public Property col_6() As String
        Get
            Return Me._col_6
        End Get
        Set
            If (String.Equals(Me._col_6, value) = false) Then
                Me._col_6 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_7", DbType:="Char(50)")> _
    Public Property col_7() As String
        Get
            Return Me._col_7
        End Get
        Set
            If (String.Equals(Me._col_7, value) = false) Then
                Me._col_7 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_8", DbType:="Char(50)")> _
    Public Property col_8() As String
        Get
            Return Me._col_8
        End Get
        Set
            If (String.Equals(Me._col_8, value) = false) Then
                Me._col_8 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_9", DbType:="Char(50)")> _
    Public Property col_9() As String
        Get
            Return Me._col_9
        End Get
        Set
            If (String.Equals(Me._col_9, value) = false) Then
                Me._col_9 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_10", DbType:="Char(50)")> _
    Public Property col_10() As String
        Get
            Return Me._col_10
        End Get
        Set
            If (String.Equals(Me._col_10, value) = false) Then
                Me._col_10 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_11", DbType:="Char(50)")> _
    Public Property col_11() As String
        Get
            Return Me._col_11
        End Get
        Set
            If (String.Equals(Me._col_11, value) = false) Then
                Me._col_11 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_12", DbType:="Char(50)")> _
    Public Property col_12() As String
        Get
            Return Me._col_12
        End Get
        Set
            If (String.Equals(Me._col_12, value) = false) Then
                Me._col_12 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_13", DbType:="Char(50)")> _
    Public Property col_13() As String
        Get
            Return Me._col_13
        End Get
        Set
            If (String.Equals(Me._col_13, value) = false) Then
                Me._col_13 = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_test", DbType:="NVarChar(50)")> _
    Public Property col_test() As String
        Get
            Return Me._col_test
        End Get
        Set
            If (String.Equals(Me._col_test, value) = false) Then
                Me._col_test = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text values cannot be compared with = in SQL Server, so UpdateCheck.Never keeps this column
    ''' out of the optimistic concurrency check that LINQ to SQL adds to UPDATE statements.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_epost", DbType:="Text", UpdateCheck:=UpdateCheck.Never)> _
    Public Property col_epost() As String
        Get
            Return Me._col_epost
        End Get
        Set
            If (String.Equals(Me._col_epost, value) = false) Then
                Me._col_epost = value
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            If (Me._col_UserID.Equals(value) = false) Then
                Me._col_UserID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Money is carried as a Decimal, with Nothing standing for a database NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TotalAmount", DbType:="Money")> _
    Public Property col_TotalAmount() As System.Nullable(Of Decimal)
        Get
            Return Me._col_TotalAmount
        End Get
        Set
            If (Me._col_TotalAmount.Equals(value) = false) Then
                Me._col_TotalAmount = value
            End If
        End Set
    End Property
End Class

#End Region

''' <summary>
''' Follows the same notifying pattern as tbl_TaxGroup, but it has no child collections, so there
''' are no attach or detach callbacks.
''' </summary>
<Table(Name:="dbo.tbl_TestComputerName")> _
Public Class tbl_TestComputerName
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_ComputerName As String

    ''' <summary>
    ''' Calls the Object constructor only; there are no EntitySets to create.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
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

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ComputerName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_ComputerName() As String
        Get
            Return Me._col_ComputerName
        End Get
        Set
            If (String.Equals(Me._col_ComputerName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ComputerName = value
                Me.SendPropertyChanged("col_ComputerName")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Same subscriber check as elsewhere, written as a comparison with False.
        If ((Me.PropertyChangingEvent Is Nothing) _
                        = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Declared below the method that uses it; shared initializers run before any instance exists,
    ''' so the order within the class has no effect.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' A subscriber check written as a comparison with True; it decides whether to raise in the
    ''' same way as the other classes.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                        = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
#End If

''' <summary>
''' Entity for dbo.tbl_TimeReservationStatus and the parent of three child collections:
''' translations, work-time exceptions and work-time template subs, all joined on col_ID.
''' </summary>
<Table(Name:="dbo.tbl_TimeReservationStatus")> _
Public Class tbl_TimeReservationStatus
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer

    Private _col_TimeReservationStatusEnumID As System.Nullable(Of Integer)

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Color As Integer

    Private _col_IsAvailable As Boolean

    Private _col_pvRef As String

    Private _tbl_TimeReservationStatusTranslations As EntitySet(Of tbl_TimeReservationStatusTranslation)

    Private _tbl_WorkTimeExceptions As EntitySet(Of tbl_WorkTimeException)

    Private _tbl_WorkTimeTemplateSubs As EntitySet(Of tbl_WorkTimeTemplateSub)

    ''' <summary>
    ''' Builds all three EntitySets with their attach and detach callbacks before any getter can
    ''' return them.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me._tbl_TimeReservationStatusTranslations = New EntitySet(Of tbl_TimeReservationStatusTranslation)(AddressOf Me.attach_tbl_TimeReservationStatusTranslations, AddressOf Me.detach_tbl_TimeReservationStatusTranslations)
        Me._tbl_WorkTimeExceptions = New EntitySet(Of tbl_WorkTimeException)(AddressOf Me.attach_tbl_WorkTimeExceptions, AddressOf Me.detach_tbl_WorkTimeExceptions)
        Me._tbl_WorkTimeTemplateSubs = New EntitySet(Of tbl_WorkTimeTemplateSub)(AddressOf Me.attach_tbl_WorkTimeTemplateSubs, AddressOf Me.detach_tbl_WorkTimeTemplateSubs)
    End Sub

    ''' <summary>
    ''' Identity key filled in by the database on insert and read back through AutoSync.OnInsert.
    ''' Child rows refer to it through their foreign-key columns.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_TimeReservationStatusEnumID", DbType:="Int")> _
    Public Property col_TimeReservationStatusEnumID() As System.Nullable(Of Integer)
        Get
            Return Me._col_TimeReservationStatusEnumID
        End Get
        Set
            ' Same Nullable comparison as col_UserID: Nothing to 3 raises both events, and 3 to 3
            ' raises none.
            If (Me._col_TimeReservationStatusEnumID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_TimeReservationStatusEnumID = value
                Me.SendPropertyChanged("col_TimeReservationStatusEnumID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int")> _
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

    ''' <summary>
    ''' The column is NOT NULL and the field is a plain Integer, so a new object whose color is
    ''' never set is saved with 0.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Color", DbType:="Int NOT NULL")> _
    Public Property col_Color() As Integer
        Get
            Return Me._col_Color
        End Get
        Set
            If ((Me._col_Color = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Color = value
                Me.SendPropertyChanged("col_Color")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL maps to a non-nullable Boolean, so an unset new row is stored as False.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsAvailable", DbType:="Bit NOT NULL")> _
    Public Property col_IsAvailable() As Boolean
        Get
            Return Me._col_IsAvailable
        End Get
        Set
            If ((Me._col_IsAvailable = value) _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_IsAvailable = value
                Me.SendPropertyChanged("col_IsAvailable")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As String
        Get
            Return Me._col_pvRef
        End Get
        Set
            ' Nullable NVarChar, so Nothing is accepted and stored as NULL; the comparison still
            ' raises events when moving between Nothing and text.
            If (String.Equals(Me._col_pvRef, value) = false) Then
                Me.SendPropertyChanging
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The join runs on col_ID against the translation's col_RefID column, unlike the other two
    ''' associations, which use col_TimeReservationStatusID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TimeReservationStatus_tbl_TimeReservationStatusTranslation", Storage:="_tbl_TimeReservationStatusTranslations", ThisKey:="col_ID", OtherKey:="col_RefID")> _
    Public Property tbl_TimeReservationStatusTranslations() As EntitySet(Of tbl_TimeReservationStatusTranslation)
        Get
            Return Me._tbl_TimeReservationStatusTranslations
        End Get
        Set
            ' Reloads the existing set so each translation leaving or entering passes through the
            ' detach or attach callback below.
            Me._tbl_TimeReservationStatusTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Yields the tbl_WorkTimeException rows whose col_TimeReservationStatusID equals this col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TimeReservationStatus_tbl_WorkTimeException", Storage:="_tbl_WorkTimeExceptions", ThisKey:="col_ID", OtherKey:="col_TimeReservationStatusID")> _
    Public Property tbl_WorkTimeExceptions() As EntitySet(Of tbl_WorkTimeException)
        Get
            Return Me._tbl_WorkTimeExceptions
        End Get
        Set
            Me._tbl_WorkTimeExceptions.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Yields the tbl_WorkTimeTemplateSub rows whose col_TimeReservationStatusID equals this
    ''' col_ID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_TimeReservationStatus_tbl_WorkTimeTemplateSub", Storage:="_tbl_WorkTimeTemplateSubs", ThisKey:="col_ID", OtherKey:="col_TimeReservationStatusID")> _
    Public Property tbl_WorkTimeTemplateSubs() As EntitySet(Of tbl_WorkTimeTemplateSub)
        Get
            Return Me._tbl_WorkTimeTemplateSubs
        End Get
        Set
            Me._tbl_WorkTimeTemplateSubs.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised with the shared empty-name args, so it carries no property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) _
                        = false) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Builds a fresh args object carrying the property name, but only when there is a subscriber.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                        = true) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Marks this status as changing, then sets the translation's back-reference so both ends of
    ''' the link agree.
    ''' </summary>
    Private Sub attach_tbl_TimeReservationStatusTranslations(ByVal entity As tbl_TimeReservationStatusTranslation)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Me
    End Sub

    Private Sub detach_tbl_TimeReservationStatusTranslations(ByVal entity As tbl_TimeReservationStatusTranslation)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Nothing
    End Sub

    ''' <summary>
    ''' Adding an exception to the set makes this status its parent through the child's
    ''' tbl_TimeReservationStatus property.
    ''' </summary>
    Private Sub attach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Me
    End Sub

    Private Sub detach_tbl_WorkTimeExceptions(ByVal entity As tbl_WorkTimeException)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Nothing
    End Sub

    Private Sub attach_tbl_WorkTimeTemplateSubs(ByVal entity As tbl_WorkTimeTemplateSub)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Me
    End Sub

    ''' <summary>
    ''' Removing a template sub from the set clears its parent reference; the child object itself is
    ''' not deleted here.
    ''' </summary>
    Private Sub detach_tbl_WorkTimeTemplateSubs(ByVal entity As tbl_WorkTimeTemplateSub)
        Me.SendPropertyChanging
        entity.tbl_TimeReservationStatus = Nothing
    End Sub
End Class
