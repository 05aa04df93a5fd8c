' Maps one row of dbo.tbl_BusinessRules to an object for LINQ to SQL: a business object name, an
' XML rule set, an optional user, creation and update times, a deleted flag and an optional
' clinic. Scalar setters follow a compare, notify-changing, write, notify-changed sequence, so a
' change tracker sees old values first and unchanged assignments raise nothing. The clinic link
' has two views, the col_ClinicID key and the tbl_Clinic object held in an EntityRef, and the code
' keeps them in step. Once the reference has been loaded or assigned, the key can change only
' through tbl_Clinic, whose setter also updates the clinic's tbl_BusinessRules collection.
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_BusinessRules")> _
 Public Class tbl_BusinessRule
    Inherits EntityBase

    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_BusinessObjectName As String

    Private _col_RulesXml As System.Xml.Linq.XElement

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_RDate As System.Nullable(Of Date)

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_IsDeleted As Boolean

    Private _col_ClinicID As System.Nullable(Of Integer)

    ''' <summary>
    ''' Holds the referenced clinic and tracks whether it has been loaded or assigned. The
    ''' col_ClinicID setter and the tbl_Clinic setter both rely on that flag.
    ''' </summary>
    Private _tbl_Clinic As System.Data.Linq.EntityRef(Of tbl_Clinic)
     ''' <summary>
     ''' Returns the primary key, which is 0 for a rule that has not yet been inserted.
     ''' </summary>
     Public Overrides Function GetID() As Integer
         Return col_ID
     End Function
    Public Sub New()
        MyBase.New()
        Me._tbl_Clinic = New System.Data.Linq.EntityRef(Of tbl_Clinic)
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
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

    <Column(Storage:="_col_BusinessObjectName", DbType:="NVarChar(150) NOT NULL", CanBeNull:=False)>
    Public Property col_BusinessObjectName() As String
        Get
            Return Me._col_BusinessObjectName
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_BusinessObjectName, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_BusinessObjectName = value
                Me.SendPropertyChanged("col_BusinessObjectName")
            End If
        End Set
    End Property

    ''' <summary>
    ''' SQL Server cannot compare xml values, so UpdateCheck.Never leaves this column out of the
    ''' optimistic concurrency check when an update is submitted.
    ''' </summary>
    <Column(Storage:="_col_RulesXml", DbType:="Xml NOT NULL", CanBeNull:=False, UpdateCheck:=UpdateCheck.Never)>
    Public Property col_RulesXml() As System.Xml.Linq.XElement
        Get
            Return Me._col_RulesXml
        End Get
        Set(ByVal value As System.Xml.Linq.XElement)
            ' Object.Equals compares XElement references. Assigning a new element with identical
            ' content therefore counts as a change, while editing the held element in place goes
            ' through no setter and raises no event.
            If (System.Object.Equals(Me._col_RulesXml, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RulesXml = value
                Me.SendPropertyChanged("col_RulesXml")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RDate", DbType:="DateTime")>
    Public Property col_RDate() As System.Nullable(Of Date)
        Get
            Return Me._col_RDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            ' Nullable Equals is Nothing-aware: Nothing versus any date is a change, and two equal
            ' dates, time included, are not.
            If (Me._col_RDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_RDate = value
                Me.SendPropertyChanged("col_RDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UDate", DbType:="DateTime")>
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set(ByVal value As System.Nullable(Of Date))
            If (Me._col_UDate.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsDeleted", DbType:="Bit NOT NULL")>
    Public Property col_IsDeleted() As Boolean
        Get
            Return Me._col_IsDeleted
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_IsDeleted = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_IsDeleted = value
                Me.SendPropertyChanged("col_IsDeleted")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ClinicID", DbType:="Int")>
    Public Property col_ClinicID() As System.Nullable(Of Integer)
        Get
            Return Me._col_ClinicID
        End Get
        Set(ByVal value As System.Nullable(Of Integer))
            If (Me._col_ClinicID.Equals(value) = False) Then
                ' Once the clinic object has been loaded or assigned, changing the key directly
                ' would leave it disagreeing with tbl_Clinic, so the setter throws instead; assign
                ' tbl_Clinic to move a rule to another clinic. The check runs before
                ' SendPropertyChanging, so a rejected assignment raises no event.
                If Me._tbl_Clinic.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_ClinicID = value
                Me.SendPropertyChanged("col_ClinicID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Clinic_tbl_BusinessRule", Storage:="_tbl_Clinic", ThisKey:="col_ClinicID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Clinic() As tbl_Clinic
        Get
            Return Me._tbl_Clinic.Entity
        End Get
        Set(ByVal value As tbl_Clinic)
            Dim previousValue As tbl_Clinic = Me._tbl_Clinic.Entity
            ' The second condition lets the first assignment through even when it equals the
            ' current Nothing. Assigning Nothing therefore still marks the reference as assigned,
            ' which then blocks direct key edits.
            If ((System.Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_Clinic.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                ' Entity is cleared before Remove, so if the removal calls back into this setter,
                ' it finds no previous clinic and does not try to remove again.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_Clinic.Entity = Nothing
                    previousValue.tbl_BusinessRules.Remove(Me)
                End If
                Me._tbl_Clinic.Entity = value
                If (Not (value) Is Nothing) Then
                    ' Adding this rule to the new clinic's collection keeps both sides of the link
                    ' consistent in memory.
                    value.tbl_BusinessRules.Add(Me)
                    ' Writes the field directly, bypassing the col_ClinicID setter and its
                    ' exception. For example, assigning a clinic whose col_ID is 7 sets the key to
                    ' 7, and assigning Nothing clears it.
                    Me._col_ClinicID = value.col_ID
                Else
                    Me._col_ClinicID = Nothing
                End If
                ' Only "tbl_Clinic" is reported as changed; no separate notification is raised for
                ' col_ClinicID.
                Me.SendPropertyChanged("tbl_Clinic")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Uses the shared empty-name arguments, so listeners are told a change is coming but not which
    ''' property.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
