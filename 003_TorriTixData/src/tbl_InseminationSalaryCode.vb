' Maps one row of dbo.tbl_InseminationSalaryCode for LINQ to SQL, linking an insemination row to a
' salary code row through two integer foreign keys. Each key has a raw column property and an
' entity reference property. Setting the reference writes the matching ID and updates the other
' side's tbl_InseminationSalaryCodes collection. Setting the raw ID is refused once that reference
' is loaded or assigned. Every setter that changes a value raises PropertyChanging before the
' write and PropertyChanged after it.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_InseminationSalaryCode")>
Public Class tbl_InseminationSalaryCode
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private _col_ID As Integer
    Private _col_InseminationID As Integer
    Private _col_SalaryCodeID As Integer
    Private _tbl_Insemination As EntityRef(Of tbl_Insemination)
    Private _tbl_SalaryCode As EntityRef(Of tbl_SalaryCode)
    ''' <summary>
    ''' Shared and reused for every PropertyChanging raise, since that event carries no property
    ''' name here.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    ''' <summary>
    ''' Gives EntityBase the database-generated primary key; it stays 0 until an insert, when
    ''' AutoSync writes the new key back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    ''' <summary>
    ''' Both references start unloaded, so HasLoadedOrAssignedValue is false and the raw ID setters
    ''' are allowed until a reference is loaded or set.
    ''' </summary>
    Public Sub New()
        Me._tbl_Insemination = Nothing
        Me._tbl_SalaryCode = Nothing
    End Sub

    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If Not (Me._col_ID = value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_InseminationID", DbType:="Int NOT NULL")>
    Public Property col_InseminationID() As Integer
        Get
            Return Me._col_InseminationID
        End Get
        Set(value As Integer)
            If Not (Me._col_InseminationID = value) Then
                ' Once the related row is attached, changing only the ID would leave key and
                ' reference disagreeing, so the change is rejected; callers must set
                ' tbl_Insemination instead.
                If Me._tbl_Insemination.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_InseminationID = value
                Me.SendPropertyChanged("col_InseminationID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_SalaryCodeID", DbType:="Int NOT NULL")>
    Public Property col_SalaryCodeID() As Integer
        Get
            Return Me._col_SalaryCodeID
        End Get
        Set(value As Integer)
            If Not (Me._col_SalaryCodeID = value) Then
                If Me._tbl_SalaryCode.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_SalaryCodeID = value
                Me.SendPropertyChanged("col_SalaryCodeID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Insemination_tbl_InseminationSalaryCode", Storage:="_tbl_Insemination", ThisKey:="col_InseminationID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_Insemination() As tbl_Insemination
        Get
            Return Me._tbl_Insemination.Entity
        End Get
        Set(value As tbl_Insemination)
            Dim previousValue As tbl_Insemination = Me._tbl_Insemination.Entity
            ' The second condition lets an assignment of Nothing to a never-loaded reference still
            ' run, which marks the reference as assigned and writes 0 to the key.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_Insemination.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                ' Detaches from the old insemination first, so that row's collection no longer
                ' lists this link.
                If previousValue IsNot Nothing Then
                    Me._tbl_Insemination.Entity = Nothing
                    previousValue.tbl_InseminationSalaryCodes.Remove(Me)
                End If
                Me._tbl_Insemination.Entity = value
                If value IsNot Nothing Then
                    value.tbl_InseminationSalaryCodes.Add(Me)
                    ' Assigning an insemination whose col_ID is 42 stores 42 in the backing field
                    ' directly, bypassing col_InseminationID, whose setter would now throw because
                    ' the reference is assigned.
                    Me._col_InseminationID = value.col_ID
                Else
                    Me._col_InseminationID = 0
                End If
                Me.SendPropertyChanged("tbl_Insemination")
            End If
        End Set
    End Property

    <Association(Name:="tbl_SalaryCode_tbl_InseminationSalaryCode", Storage:="_tbl_SalaryCode", ThisKey:="col_SalaryCodeID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_SalaryCode() As tbl_SalaryCode
        Get
            Return Me._tbl_SalaryCode.Entity
        End Get
        Set(value As tbl_SalaryCode)
            Dim previousValue As tbl_SalaryCode = Me._tbl_SalaryCode.Entity
            ' Mirrors tbl_Insemination: the old salary code loses this link, the new one gains it,
            ' and the key is written straight to the field, becoming 0 for Nothing.
            If Not Object.Equals(previousValue, value) OrElse Not Me._tbl_SalaryCode.HasLoadedOrAssignedValue Then
                Me.SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    Me._tbl_SalaryCode.Entity = Nothing
                    previousValue.tbl_InseminationSalaryCodes.Remove(Me)
                End If
                Me._tbl_SalaryCode.Entity = value
                If value IsNot Nothing Then
                    value.tbl_InseminationSalaryCodes.Add(Me)
                    Me._col_SalaryCodeID = value.col_ID
                Else
                    Me._col_SalaryCodeID = 0
                End If
                Me.SendPropertyChanged("tbl_SalaryCode")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        ' Skips building and raising the event when no handler is attached.
        If Me.PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        ' A new args object carries the changed property's name on each raise.
        If Me.PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
