' Maps rows of dbo.tbl_ExtraModuleSub to objects for LINQ to SQL, each column a property backed by
' a private field. Every setter raises PropertyChanging before and PropertyChanged after a real
' change, so change tracking and bindings see edits. Each row belongs to one tbl_ExtraModule
' through col_ExtraModuleID. The tbl_ExtraModule property keeps that key, the EntityRef and the
' parent's tbl_ExtraModuleSubs collection in step. Once the parent is loaded or assigned, the key
' can only change through that property.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_ExtraModuleSub")>
Public Class tbl_ExtraModuleSub
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_ExtraModuleID As Integer
    Private _col_UserID As Nullable(Of Integer)
    Private _col_Type As String
    Private _col_Value As String
    ''' <summary>
    ''' Holds the parent row; the Association attribute's Storage names this field.
    ''' </summary>
    Private _tbl_ExtraModule As EntityRef(Of tbl_ExtraModule)

    ''' <summary>
    ''' One shared args instance with an empty property name serves every PropertyChanging raise, so
    ''' listeners learn that a change is coming but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Returns the identity key; a new object keeps its default 0 here until an insert syncs the
    ''' database-generated value back (AutoSync.OnInsert), unless it is set by hand.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
        ' Starts from a default EntityRef with no loaded or assigned value, so the foreign-key
        ' guard in col_ExtraModuleID does not fire on a fresh object.
        Me._tbl_ExtraModule = CType(Nothing, EntityRef(Of tbl_ExtraModule))
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Comparing first means assigning the current value raises no events.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ExtraModuleID", DbType:="Int NOT NULL")>
    Public Property col_ExtraModuleID() As Integer
        Get
            Return Me._col_ExtraModuleID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ExtraModuleID = value) = False) Then
                ' Changing the raw key while a parent is loaded or assigned would let key and
                ' reference disagree, so this throws; assign tbl_ExtraModule instead.
                If Me._tbl_ExtraModule.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ExtraModuleID = value
                Me.SendPropertyChanged("col_ExtraModuleID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As Nullable(Of Integer))
            ' Nullable Equals counts two Nothing values as equal, so Nothing over Nothing raises
            ' nothing.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Type", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals tolerates Nothing on either side; Nothing and an empty string
            ' still count as different.
            If (String.Equals(Me._col_Type, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Value", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)>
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

    <Association(Name:="tbl_ExtraModule_tbl_ExtraModuleSub", Storage:="_tbl_ExtraModule", ThisKey:="col_ExtraModuleID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_ExtraModule() As tbl_ExtraModule
        Get
            Return Me._tbl_ExtraModule.Entity
        End Get
        Set(ByVal value As tbl_ExtraModule)
            Dim previousValue As tbl_ExtraModule = Me._tbl_ExtraModule.Entity
            ' Also runs when the reference was never loaded or assigned, so even assigning Nothing
            ' to a fresh object goes through and marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_ExtraModule.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' The old parent is detached first: the reference is cleared, then this row leaves
                ' the old parent's collection, before the new parent is attached.
                If ((previousValue Is Nothing) = False) Then
                    Me._tbl_ExtraModule.Entity = Nothing
                    previousValue.tbl_ExtraModuleSubs.Remove(Me)
                End If
                Me._tbl_ExtraModule.Entity = value
                If ((value Is Nothing) = False) Then
                    value.tbl_ExtraModuleSubs.Add(Me)
                    ' Writes the field directly, skipping the key setter and its guard; a parent
                    ' with col_ID 7 sets the key to 7 and only "tbl_ExtraModule" is reported as
                    ' changed.
                    Me._col_ExtraModuleID = value.col_ID
                Else
                    ' The column is Int NOT NULL, so clearing the parent leaves 0 rather than
                    ' Nothing.
                    Me._col_ExtraModuleID = 0
                End If
                Me.SendPropertyChanged("tbl_ExtraModule")
            End If
        End Set
    End Property

    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the backing field VB generates for the event; it is Nothing
        ' when there are no subscribers.
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            ' A fresh args object per call carries the changed property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
