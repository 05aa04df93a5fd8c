' Maps one row of dbo.tbl_VarFormControl to a LINQ to SQL entity that reports changes through the
' PropertyChanging and PropertyChanged events. Scalar properties hold the column values. The three
' reference properties (form, control type and label control) keep each foreign-key column in step
' with the entity it points to, and add or remove this object in that entity's collection. The
' three collection properties use EntitySet callbacks, so adding or removing an item also sets or
' clears that item's back reference. A control can act as the label for other controls of the same
' class through a two-column key made of form ID and control name.
Option Strict On
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
<Table(Name:="dbo.tbl_VarFormControl")>
Public Class tbl_VarFormControl
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' Shared by all instances and passed with every PropertyChanging event, so changing
    ''' notifications carry no property name and allocate nothing per call.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_VarFormControlTypeID As Integer

    Private _col_VarFormID As Integer

    ''' <summary>
    ''' Together with _col_VarFormLabelControlName this forms the nullable key of the label control:
    ''' it holds that control's col_VarFormID, and both are Nothing when no label is set.
    ''' </summary>
    Private _col_VarFormLabelVarFormID As System.Nullable(Of Integer)

    Private _col_VarFormLabelControlName As String

    Private _col_ControlName As String

    Private _col_IsImportantField As Integer
    Private _col_Zindex As Integer

    Private _col_IsSavesData As System.Nullable(Of Integer)
    Private _col_PageNumber As Integer

    ''' <summary>
    ''' Controls whose label key matches this control's form ID and name; this is the reverse side
    ''' of the tbl_VarFormControl reference.
    ''' </summary>
    Private _tbl_VarFormControls As EntitySet(Of tbl_VarFormControl)

    Private _tbl_VarFormControlProperties As EntitySet(Of tbl_VarFormControlProperty)

    Private _tbl_VarFormControlUserDatas As EntitySet(Of tbl_VarFormControlUserData)

    Private _tbl_VarForm As EntityRef(Of tbl_VarForm)

    ''' <summary>
    ''' The label control this row points at through its two label columns.
    ''' </summary>
    Private _tbl_VarFormControl As EntityRef(Of tbl_VarFormControl)

    Private _tbl_VarFormControlType As EntityRef(Of tbl_VarFormControlType)

    ''' <summary>
    ''' Each EntitySet gets the attach and detach callbacks at the end of the class. The EntityRefs
    ''' start neither loaded nor assigned, so the foreign-key column setters work until a reference
    ''' is loaded or assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        _tbl_VarFormControls = New EntitySet(Of tbl_VarFormControl)(AddressOf Me.attach_tbl_VarFormControls, AddressOf Me.detach_tbl_VarFormControls)
        _tbl_VarFormControlProperties = New EntitySet(Of tbl_VarFormControlProperty)(AddressOf Me.attach_tbl_VarFormControlProperties, AddressOf Me.detach_tbl_VarFormControlProperties)
        _tbl_VarFormControlUserDatas = New EntitySet(Of tbl_VarFormControlUserData)(AddressOf Me.attach_tbl_VarFormControlUserDatas, AddressOf Me.detach_tbl_VarFormControlUserDatas)
        _tbl_VarForm = New EntityRef(Of tbl_VarForm)()
        _tbl_VarFormControl = New EntityRef(Of tbl_VarFormControl)()
        _tbl_VarFormControlType = New EntityRef(Of tbl_VarFormControlType)()
    End Sub

    ''' <summary>
    ''' LINQ to SQL does not write this database-generated column on insert; AutoSync.OnInsert reads
    ''' the generated value back into the entity afterwards.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' The events fire only when the value really differs, so assigning the same value does
            ' not mark the entity as changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' Equals compares the nullable values by content and treats two empty values as equal,
            ' so assigning Nothing over Nothing raises no events.
            If Equals(Me._col_UserID, value) = False Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VarFormControlTypeID", DbType:="Int NOT NULL")>
    Public Property col_VarFormControlTypeID() As Integer
        Get
            Return Me._col_VarFormControlTypeID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_VarFormControlTypeID = value) = False) Then
                ' Once the control-type reference has been loaded or assigned, the ID may change
                ' only through the tbl_VarFormControlType property. Writing the column directly
                ' throws, which keeps the ID and the referenced entity from disagreeing.
                If Me._tbl_VarFormControlType.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_VarFormControlTypeID = value
                Me.SendPropertyChanged("col_VarFormControlTypeID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VarFormID", DbType:="Int NOT NULL")>
    Public Property col_VarFormID() As Integer
        Get
            Return Me._col_VarFormID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_VarFormID = value) = False) Then
                ' Same rule as the control-type ID: after tbl_VarForm is loaded or assigned,
                ' change the form through that property instead.
                If Me._tbl_VarForm.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_VarFormID = value
                Me.SendPropertyChanged("col_VarFormID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VarFormLabelVarFormID", DbType:="Int")>
    Public Property col_VarFormLabelVarFormID() As System.Nullable(Of Integer)
        Get
            Return Me._col_VarFormLabelVarFormID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If Equals(Me._col_VarFormLabelVarFormID, value) = False Then
                ' Both parts of the composite label key are guarded by the same reference,
                ' tbl_VarFormControl.
                If Me._tbl_VarFormControl.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_VarFormLabelVarFormID = value
                Me.SendPropertyChanged("col_VarFormLabelVarFormID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_VarFormLabelControlName", DbType:="NVarChar(50)")>
    Public Property col_VarFormLabelControlName() As String
        Get
            Return Me._col_VarFormLabelControlName
        End Get
        Set(ByVal value As String)
            ' String.Equals compares ordinally and treats two Nothing values as equal, so a rename
            ' that differs only in case still counts as a change.
            If String.Equals(Me._col_VarFormLabelControlName, value) = False Then
                If Me._tbl_VarFormControl.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_VarFormLabelControlName = value
                Me.SendPropertyChanged("col_VarFormLabelControlName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' CanBeNull False tells LINQ to SQL the column is non-nullable. This name is also the second
    ''' part of the key that label controls and user-data rows use to match this control.
    ''' </summary>
    <Column(Storage:="_col_ControlName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_ControlName() As String
        Get
            Return Me._col_ControlName
        End Get
        Set(ByVal value As String)
            If String.Equals(Me._col_ControlName, value) = False Then
                Me.SendPropertyChanging()
                Me._col_ControlName = value
                Me.SendPropertyChanged("col_ControlName")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsImportantField", DbType:="Int NOT NULL")>
    Public Property col_IsImportantField() As Integer
        Get
            Return Me._col_IsImportantField
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_IsImportantField = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_IsImportantField = value
                Me.SendPropertyChanged("col_IsImportantField")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Zindex", DbType:="Int NOT NULL")>
    Public Property col_Zindex() As Integer
        Get
            Return Me._col_Zindex
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_Zindex = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Zindex = value
                Me.SendPropertyChanged("col_Zindex")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSavesData", DbType:="Int")>
    Public Property col_IsSavesData() As System.Nullable(Of Integer)
        Get
            Return Me._col_IsSavesData
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If Equals(Me._col_IsSavesData, value) = False Then
                Me.SendPropertyChanging()
                Me._col_IsSavesData = value
                Me.SendPropertyChanged("col_IsSavesData")
            End If
        End Set
    End Property
    <Column(Storage:="_col_PageNumber", DbType:="Int NOT NULL")>
    Public Property col_PageNumber() As Integer
        Get
            Return Me._col_PageNumber
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_PageNumber = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_PageNumber = value
                Me.SendPropertyChanged("col_PageNumber")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Self-association: lists the controls whose label form ID and label name equal this control's
    ''' form ID and name. Assign replaces the set's contents, and each added or removed item passes
    ''' through attach_ or detach_tbl_VarFormControls.
    ''' </summary>
    <Association(Name:="tbl_VarFormControl_tbl_VarFormControl", Storage:="_tbl_VarFormControls", ThisKey:="col_VarFormID,col_ControlName", OtherKey:="col_VarFormLabelVarFormID,col_VarFormLabelControlName")>
    Public Property tbl_VarFormControls() As EntitySet(Of tbl_VarFormControl)
        Get
            Return Me._tbl_VarFormControls
        End Get
        Set(ByVal value As EntitySet(Of tbl_VarFormControl))
            Me._tbl_VarFormControls.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Matched on this control's generated col_ID, unlike the user-data set, which matches on form
    ''' ID plus control name.
    ''' </summary>
    <Association(Name:="tbl_VarFormControl_tbl_VarFormControlProperty", Storage:="_tbl_VarFormControlProperties", ThisKey:="col_ID", OtherKey:="col_VarFormControlID")>
    Public Property tbl_VarFormControlProperties() As EntitySet(Of tbl_VarFormControlProperty)
        Get
            Return Me._tbl_VarFormControlProperties
        End Get
        Set(ByVal value As EntitySet(Of tbl_VarFormControlProperty))
            Me._tbl_VarFormControlProperties.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' User-data rows are tied to the control by form ID and control name rather than by col_ID, so
    ''' the match depends on col_ControlName staying the same.
    ''' </summary>
    <Association(Name:="tbl_VarFormControl_tbl_VarFormControlUserData", Storage:="_tbl_VarFormControlUserDatas", ThisKey:="col_VarFormID,col_ControlName", OtherKey:="col_VarFormID,col_VarFormControlName")>
    Public Property tbl_VarFormControlUserDatas() As EntitySet(Of tbl_VarFormControlUserData)
        Get
            Return Me._tbl_VarFormControlUserDatas
        End Get
        Set(ByVal value As EntitySet(Of tbl_VarFormControlUserData))
            Me._tbl_VarFormControlUserDatas.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_VarForm_tbl_VarFormControl", Storage:="_tbl_VarForm", ThisKey:="col_VarFormID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_VarForm() As tbl_VarForm
        Get
            Return Me._tbl_VarForm.Entity
        End Get
        Set(ByVal value As tbl_VarForm)
            Dim previousValue As tbl_VarForm = Me._tbl_VarForm.Entity
            ' The second condition lets the first assignment through even when the old and new
            ' values are both Nothing. Assigning Nothing to an unloaded reference therefore still
            ' marks it as assigned and resets the ID.
            If ((Equals(previousValue, value) = False) OrElse (Me._tbl_VarForm.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The stored entity is cleared before this control is removed from the old
                    ' form's collection, the same order the other two references use.
                    Me._tbl_VarForm.Entity = Nothing
                    previousValue.tbl_VarFormControls.Remove(Me)
                End If
                Me._tbl_VarForm.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_VarFormControls.Add(Me)
                    ' The ID is written to the backing field directly, bypassing the col_VarFormID
                    ' setter, which would throw now that the reference holds an assigned value.
                    Me._col_VarFormID = value.col_ID
                Else
                    ' With no form, the non-nullable ID falls back to 0. For example, assigning
                    ' Nothing to a control on form 7 leaves col_VarFormID at 0, not 7.
                    Me._col_VarFormID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_VarForm")
            End If
        End Set
    End Property

    <Association(Name:="tbl_VarFormControl_tbl_VarFormControl", Storage:="_tbl_VarFormControl", ThisKey:="col_VarFormLabelVarFormID,col_VarFormLabelControlName", OtherKey:="col_VarFormID,col_ControlName", IsForeignKey:=True)>
    Public Property tbl_VarFormControl() As tbl_VarFormControl
        Get
            Return Me._tbl_VarFormControl.Entity
        End Get
        Set(ByVal value As tbl_VarFormControl)
            Dim previousValue As tbl_VarFormControl = Me._tbl_VarFormControl.Entity
            If ((Equals(previousValue, value) = False) OrElse (Me._tbl_VarFormControl.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' Clearing first matters. Remove calls previousValue's
                    ' detach_tbl_VarFormControls, which sets this property to Nothing. Because
                    ' Entity is already Nothing and the reference counts as assigned, that nested
                    ' call fails the check above and does nothing.
                    Me._tbl_VarFormControl.Entity = Nothing
                    previousValue.tbl_VarFormControls.Remove(Me)
                End If
                Me._tbl_VarFormControl.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add runs value's attach_tbl_VarFormControls, which assigns value back to
                    ' this property. Since Entity already equals value, that nested set changes
                    ' nothing.
                    value.tbl_VarFormControls.Add(Me)
                    ' Both label columns are copied from the label control's own key. For example,
                    ' a label named lblName on form 12 gives a label form ID of 12 and a label
                    ' name of lblName.
                    Me._col_VarFormLabelVarFormID = New System.Nullable(Of Integer)(value.col_VarFormID)
                    Me._col_VarFormLabelControlName = value.col_ControlName
                Else
                    ' Unlike the form and type IDs, the label key is nullable, so clearing the
                    ' reference leaves both columns empty instead of 0.
                    Me._col_VarFormLabelVarFormID = New System.Nullable(Of Integer)()
                    Me._col_VarFormLabelControlName = Nothing
                End If
                Me.SendPropertyChanged("tbl_VarFormControl")
            End If
        End Set
    End Property

    <Association(Name:="tbl_VarFormControlType_tbl_VarFormControl", Storage:="_tbl_VarFormControlType", ThisKey:="col_VarFormControlTypeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_VarFormControlType() As tbl_VarFormControlType
        Get
            Return Me._tbl_VarFormControlType.Entity
        End Get
        Set(ByVal value As tbl_VarFormControlType)
            Dim previousValue As tbl_VarFormControlType = Me._tbl_VarFormControlType.Entity
            If ((Equals(previousValue, value) = False) OrElse (Me._tbl_VarFormControlType.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' The stored entity is cleared before Remove because the control type's detach
                    ' callback sets this property to Nothing, and that nested call then finds
                    ' nothing to change.
                    Me._tbl_VarFormControlType.Entity = Nothing
                    previousValue.tbl_VarFormControls.Remove(Me)
                End If
                Me._tbl_VarFormControlType.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_VarFormControls.Add(Me)
                    ' The ID is written to the field directly because the col_VarFormControlTypeID
                    ' setter would throw once the reference is assigned.
                    Me._col_VarFormControlTypeID = value.col_ID
                Else
                    Me._col_VarFormControlTypeID = CType(0, Integer)
                End If
                Me.SendPropertyChanged("tbl_VarFormControlType")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Called by every setter just before it writes a field, so listeners see the entity while it
    ''' still holds its old values.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' A new args object is built on each call because, unlike the changing event, this one carries
    ''' the property name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    ''' <summary>
    ''' Called when a control is added to tbl_VarFormControls. Setting its reference copies this
    ''' control's form ID and name into the added control's two label columns.
    ''' </summary>
    Private Sub attach_tbl_VarFormControls(ByVal entity As tbl_VarFormControl)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Me
    End Sub

    ''' <summary>
    ''' Called when a control is removed from the set. Clearing its reference also empties its two
    ''' label columns.
    ''' </summary>
    Private Sub detach_tbl_VarFormControls(ByVal entity As tbl_VarFormControl)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Nothing
    End Sub

    ''' <summary>
    ''' Points the added property row's tbl_VarFormControl reference at this control; the detach
    ''' counterpart below clears it again.
    ''' </summary>
    Private Sub attach_tbl_VarFormControlProperties(ByVal entity As tbl_VarFormControlProperty)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Me
    End Sub

    Private Sub detach_tbl_VarFormControlProperties(ByVal entity As tbl_VarFormControlProperty)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Nothing
    End Sub

    ''' <summary>
    ''' Same pattern for user-data rows: attach points their reference at this control, and detach
    ''' sets it to Nothing.
    ''' </summary>
    Private Sub attach_tbl_VarFormControlUserDatas(ByVal entity As tbl_VarFormControlUserData)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Me
    End Sub

    Private Sub detach_tbl_VarFormControlUserDatas(ByVal entity As tbl_VarFormControlUserData)
        Me.SendPropertyChanging()
        entity.tbl_VarFormControl = Nothing
    End Sub
End Class
