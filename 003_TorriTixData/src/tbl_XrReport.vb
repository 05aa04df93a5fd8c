' Maps dbo.tbl_XrReport to an object and models a tree inside the same table: col_ParentID points
' at another row's col_ID, tbl_XrReport holds that parent object, and tbl_XrReports holds the
' children. The parent reference and the children set are kept in step both ways. Assigning a
' parent runs through the tbl_XrReport setter, which removes the object from the old parent's set
' and adds it to the new one. Adding to or removing from a children set runs attach_tbl_XrReports
' or detach_tbl_XrReports, which assign the parent back through that same setter. Plain column
' setters only compare, notify and write.
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_XrReport")> _
Public Class tbl_XrReport
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    ''' <summary>
    ''' Shared by every object; the changing event carries no property name, so listeners rely on
    ''' PropertyChanged for that.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ParentID As System.Nullable(Of Integer)

    Private _col_Title As String

    Private _col_Description As String

    Private _col_Report As String

    Private _col_IsFolder As Boolean

    Private _col_IsShared As Boolean

    Private _col_IsPermanent As Boolean

    Private _col_UserID As Integer

    Private _col_GUID As String

    Private _col_Version As System.Nullable(Of Integer)

    Private _col_IsActive As Boolean

    ''' <summary>
    ''' Children: the rows whose col_ParentID equals this object's col_ID, per the association on
    ''' tbl_XrReports.
    ''' </summary>
    Private _tbl_XrReports As System.Data.Linq.EntitySet(Of tbl_XrReport)

    ''' <summary>
    ''' Parent object for col_ParentID. Once it holds a loaded or assigned value, col_ParentID can
    ''' no longer be set directly.
    ''' </summary>
    Private _tbl_XrReport As System.Data.Linq.EntityRef(Of tbl_XrReport)

#Region "Extensibility Method Definitions"

    ''' <summary>
    ''' Hands col_ID out through the EntityBase override.
    ''' </summary>
    Public Overrides Function GetID() As Integer

        Return Me.col_ID

    End Function

#End Region

    Public Sub New()
        MyBase.New()
        ' The callbacks make every Add or Remove on this set point the child's parent at this
        ' object or clear it. The set must exist from construction, because another object's
        ' parent setter reaches it through tbl_XrReports.
        Me._tbl_XrReports = New System.Data.Linq.EntitySet(Of tbl_XrReport)(AddressOf Me.attach_tbl_XrReports, AddressOf Me.detach_tbl_XrReports)
        Me._tbl_XrReport = New System.Data.Linq.EntityRef(Of tbl_XrReport)

    End Sub

    ''' <summary>
    ''' The database assigns the identity and LINQ to SQL copies it into _col_ID after the insert; a
    ''' new row holds 0 until then.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ID = value) _
                        = False) Then
                ' Changing is raised before the write so a tracking DataContext keeps the original
                ' value; equal values skip both events.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ParentID", DbType:="Int")> _
    Public Property col_ParentID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ParentID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            ' The key cannot be changed directly once the parent object has been loaded or
            ' assigned; that throws. Change the parent through tbl_XrReport instead, which updates key
            ' and reference together.
            If Not Me._col_ParentID.Equals(value) Then
                ' Reached only for a real change, since Nullable Equals treats Nothing and Nothing
                ' as equal. A key of 5 set to 5 does nothing, while a key set to 7 after the
                ' parent is loaded throws here.
                If Me._tbl_XrReport.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ParentID = value
                Me.SendPropertyChanged("col_ParentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The column is NOT NULL with CanBeNull False, so a title of Nothing cannot be stored, and it
    ''' holds at most 50 characters.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Title", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Title() As String
        Get
            Return Me._col_Title
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Title, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Title = value
                Me.SendPropertyChanged("col_Title")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Description", DbType:="NVarChar(500)")> _
    Public Property col_Description() As String
        Get
            Return Me._col_Description
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Description, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Description = value
                Me.SendPropertyChanged("col_Description")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Report", DbType:="NVarChar(MAX)")> _
    Public Property col_Report() As String
        Get
            Return Me._col_Report
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Report, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Report = value
                Me.SendPropertyChanged("col_Report")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Bit NOT NULL columns map to Boolean and default to False on a new object.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsFolder", DbType:="Bit NOT NULL")> _
    Public Property col_IsFolder() As Boolean
        Get
            Return Me._col_IsFolder
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsFolder = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsFolder = value
                Me.SendPropertyChanged("col_IsFolder")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsShared", DbType:="Bit NOT NULL")> _
    Public Property col_IsShared() As Boolean
        Get
            Return Me._col_IsShared
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsShared = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsShared = value
                Me.SendPropertyChanged("col_IsShared")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsPermanent", DbType:="Bit NOT NULL")> _
    Public Property col_IsPermanent() As Boolean
        Get
            Return Me._col_IsPermanent
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsPermanent = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsPermanent = value
                Me.SendPropertyChanged("col_IsPermanent")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserID = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_GUID", DbType:="NVarChar(50)")> _
    Public Property col_GUID() As String
        Get
            Return Me._col_GUID
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_GUID, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_GUID = value
                Me.SendPropertyChanged("col_GUID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Nullable, so Nothing stores NULL; Equals on Nullable compares both presence and value.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Version", DbType:="Int")> _
    Public Property col_Version() As System.Nullable(Of Integer)
        Get
            Return Me._col_Version
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If Not Me._col_Version.Equals(value) Then
                Me.SendPropertyChanging()
                Me._col_Version = value
                Me.SendPropertyChanged("col_Version")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsActive", DbType:="Bit NOT NULL")> _
    Public Property col_IsActive() As Boolean
        Get
            Return Me._col_IsActive
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsActive = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsActive = value
                Me.SendPropertyChanged("col_IsActive")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_XrReport_tbl_XrReport", Storage:="_tbl_XrReports", ThisKey:="col_ID", OtherKey:="col_ParentID")> _
    Public Property tbl_XrReports() As System.Data.Linq.EntitySet(Of tbl_XrReport)
        Get
            Return Me._tbl_XrReports
        End Get
        Set(ByVal value As System.Data.Linq.EntitySet(Of tbl_XrReport))
            ' Assign replaces the contents of the existing set rather than the field itself. The
            ' attach and detach callbacks therefore stay wired, and each removed or added child
            ' has its parent updated.
            Me._tbl_XrReports.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' IsForeignKey marks this side as owning col_ParentID, so the key follows whatever parent
    ''' object is assigned here.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_XrReport_tbl_XrReport", Storage:="_tbl_XrReport", ThisKey:="col_ParentID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_XrReport() As tbl_XrReport
        Get
            Return Me._tbl_XrReport.Entity
        End Get
        Set(ByVal value As tbl_XrReport)
            Dim previousValue As tbl_XrReport = Me._tbl_XrReport.Entity
            ' Runs for a different parent, or for the first assignment even of Nothing. After that
            ' assignment HasLoadedOrAssignedValue is true, and direct writes to col_ParentID start
            ' throwing.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_XrReport.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Entity is cleared before Remove. Remove calls detach_tbl_XrReports, which
                ' sets tbl_XrReport to Nothing again, and that nested call then finds nothing to change
                ' and does not recurse.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_XrReport.Entity = Nothing
                    previousValue.tbl_XrReports.Remove(Me)
                End If
                Me._tbl_XrReport.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Add calls attach_tbl_XrReports, which assigns tbl_XrReport = Me again. Entity
                    ' already equals value at this point, so that nested call does nothing.
                    value.tbl_XrReports.Add(Me)
                    ' The key copies the parent's current col_ID. Moving from parent 3 to parent 8
                    ' changes col_ParentID from 3 to 8, and a parent not yet inserted still gives
                    ' 0 at this point.
                    Me._col_ParentID = value.col_ID
                Else
                    ' With no parent, this becomes a top-level row with a NULL key.
                    Me._col_ParentID = CType(Nothing, Integer?)
                End If
                ' Only tbl_XrReport is announced; col_ParentID changed through its field, so no
                ' event names it.
                Me.SendPropertyChanged("tbl_XrReport")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raised only when a handler is attached; PropertyChangingEvent is the field Visual Basic
    ''' generates for the event.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_XrReports(ByVal entity As tbl_XrReport)
        ' The parent announces a change before the child's parent reference is set to it, which in
        ' turn updates the child's col_ParentID.
        Me.SendPropertyChanging()
        entity.tbl_XrReport = Me
    End Sub

    Private Sub detach_tbl_XrReports(ByVal entity As tbl_XrReport)
        Me.SendPropertyChanging()
        ' Clearing the child's parent also sets its col_ParentID to Nothing through the parent
        ' setter.
        entity.tbl_XrReport = Nothing
    End Sub

End Class
