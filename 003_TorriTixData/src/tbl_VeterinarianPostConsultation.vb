' Maps each row of the dbo.tbl_VeterinarianPostConsultation table to an object for
' System.Data.Linq. A row holds a caption, optional parent-row, sort and department integers, a
' collection of tbl_VeterinarianPostConsultationText child rows and an optional reference to a
' tbl_Department. The child EntitySet calls back into this class whenever an item is added or
' removed, and those callbacks set the child's back-reference to this row or to Nothing. The
' tbl_Department setter keeps the department's tbl_VeterinarianPostConsultations collection and
' col_DepartmentID in step. All setters notify before and after a change, and only when the value
' differs.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Linq.Expressions


<Table(Name:="dbo.tbl_VeterinarianPostConsultation")>  _
Public Class tbl_VeterinarianPostConsultation
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared, empty-named instance is reused for every PropertyChanging notification, because
    ''' no property name is passed.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    ''' <summary>
    ''' Nullable integer, and no association is mapped on it in this class; it is compared and
    ''' stored like the other nullable columns.
    ''' </summary>
    Private _col_ParentRowID As System.Nullable(Of Integer)
    
    Private _col_SortIndex As System.Nullable(Of Integer)
    
    Private _col_DepartmentID As System.Nullable(Of Integer)
    
    Private _col_Caption As String
    
    Private _tbl_VeterinarianPostConsultationTexts As EntitySet(Of tbl_VeterinarianPostConsultationText)
    
    Private _tbl_Department As EntityRef(Of tbl_Department)
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
        ' The attach and detach handlers are bound here, so every Add or Remove on the collection
        ' updates that child's tbl_VeterinarianPostConsultation reference.
        Me._tbl_VeterinarianPostConsultationTexts = New EntitySet(Of tbl_VeterinarianPostConsultationText)(AddressOf Me.attach_tbl_VeterinarianPostConsultationTexts, AddressOf Me.detach_tbl_VeterinarianPostConsultationTexts)
        ' The default EntityRef has no loaded or assigned department, so the guard in
        ' col_DepartmentID does not fire until a department is set or loaded.
        Me._tbl_Department = CType(Nothing,EntityRef(Of tbl_Department))
    End Sub
    
    ''' <summary>
    ''' The database generates the identity key, and AutoSync.OnInsert copies it back into this
    ''' property after an insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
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
    
    <Column(Storage:="_col_ParentRowID", DbType:="Int")>  _
    Public Property col_ParentRowID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ParentRowID
        End Get
        Set
            If (Me._col_ParentRowID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ParentRowID = value
                Me.SendPropertyChanged("col_ParentRowID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_SortIndex", DbType:="Int")>  _
    Public Property col_SortIndex() As System.Nullable(Of Integer)
        Get
            Return Me._col_SortIndex
        End Get
        Set
            If (Me._col_SortIndex.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_SortIndex = value
                Me.SendPropertyChanged("col_SortIndex")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_DepartmentID", DbType:="Int")>  _
    Public Property col_DepartmentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_DepartmentID
        End Get
        Set
            ' Nullable Equals counts two empty values as equal, so setting Nothing over Nothing is
            ' a no-op.
            If (Me._col_DepartmentID.Equals(value) = false) Then
                ' After the department reference is loaded or assigned, the key can only change
                ' through tbl_Department; setting it directly throws.
                If Me._tbl_Department.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_DepartmentID = value
                Me.SendPropertyChanged("col_DepartmentID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Caption", DbType:="NVarChar(250) NOT NULL", CanBeNull:=false)>  _
    Public Property col_Caption() As String
        Get
            Return Me._col_Caption
        End Get
        Set
            If (String.Equals(Me._col_Caption, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Caption = value
                Me.SendPropertyChanged("col_Caption")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' One-to-many side of the link: children whose col_VeterinarianPostConsultationID equals this
    ''' row's col_ID.
    ''' </summary>
    <Association(Name:="tbl_VeterinarianPostConsultation_tbl_VeterinarianPostConsultationText", Storage:="_tbl_VeterinarianPostConsultationTexts", ThisKey:="col_ID", OtherKey:="col_VeterinarianPostConsultationID")>  _
    Public Property tbl_VeterinarianPostConsultationTexts() As EntitySet(Of tbl_VeterinarianPostConsultationText)
        Get
            Return Me._tbl_VeterinarianPostConsultationTexts
        End Get
        Set
            ' Assign replaces the collection's contents rather than the collection object, so the
            ' attach and detach handlers still run for the items involved.
            Me._tbl_VeterinarianPostConsultationTexts.Assign(value)
        End Set
    End Property
    
    <Association(Name:="tbl_Department_tbl_VeterinarianPostConsultation", Storage:="_tbl_Department", ThisKey:="col_DepartmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_Department() As tbl_Department
        Get
            Return Me._tbl_Department.Entity
        End Get
        Set
            Dim previousValue As tbl_Department = Me._tbl_Department.Entity
            ' The body also runs when the reference was never loaded or assigned, so assigning
            ' Nothing still marks it assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_Department.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' The reference is cleared before removing this row from the old department's
                ' collection, so a handler that sets this property back to Nothing finds nothing
                ' left to change.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Department.Entity = Nothing
                    previousValue.tbl_VeterinarianPostConsultations.Remove(Me)
                End If
                Me._tbl_Department.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_VeterinarianPostConsultations.Add(Me)
                    ' The key field is set directly because the key setter would throw while the
                    ' reference is assigned; a department with col_ID 12 gives col_DepartmentID
                    ' 12.
                    Me._col_DepartmentID = CType(value.col_ID,System.Nullable(Of Integer))
                Else
                    ' The column allows null, so clearing the department leaves the key empty
                    ' rather than 0.
                    Me._col_DepartmentID = CType(Nothing,System.Nullable(Of Integer))
                End If
                Me.SendPropertyChanged("tbl_Department")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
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
    
    Private Sub attach_tbl_VeterinarianPostConsultationTexts(ByVal entity As tbl_VeterinarianPostConsultationText)
        ' Raises this parent's changing notification before the child is re-pointed at this row.
        Me.SendPropertyChanging
        entity.tbl_VeterinarianPostConsultation = Me
    End Sub
    
    Private Sub detach_tbl_VeterinarianPostConsultationTexts(ByVal entity As tbl_VeterinarianPostConsultationText)
        Me.SendPropertyChanging
        ' Removing a child from the collection clears its reference to this row, which through
        ' that child's property also affects its key.
        entity.tbl_VeterinarianPostConsultation = Nothing
    End Sub
End Class
