' Maps one row of dbo.tbl_MedicineOldDosage for LINQ to SQL as a flat record: a database-generated
' identity key, three nullable integer columns and an unbounded text column, with no associations
' to other entity classes. Each setter ignores a value equal to the current one. Otherwise it
' raises PropertyChanging, stores the value, then raises PropertyChanged with the property name,
' and this order lets a DataContext record the old state before the edit.
Imports System
Imports System.Xml.Serialization
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.ComponentModel

<Table(Name:="dbo.tbl_MedicineOldDosage")> _
Public Class tbl_MedicineOldDosage
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Events"
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
#End Region

#Region "Methods Private"
    ''' <summary>
    ''' All instances share this object, and its empty name means PropertyChanging listeners are not
    ''' told which column is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
#End Region

    ''' <summary>
    ''' There is nothing to set up beyond field defaults because the class holds no EntityRef or
    ''' EntitySet, so every nullable column starts as Nothing and col_ID starts as 0.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub


#Region "col_ID"
    Private _col_ID As Integer

    ''' <summary>
    ''' The database assigns this number on insert and AutoSync.OnInsert copies it back into
    ''' _col_ID, so any value set here on a new row is replaced once the insert completes.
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


    ''' <summary>
    ''' Setters call this before writing, so a tracker subscribed to PropertyChanging can capture
    ''' the unchanged row.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' This is raised only after the new value is stored, carrying the exact property name the
    ''' setter passes in.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub


#End Region

#Region "col_OldMedicineID"
    Private _col_OldMedicineID As Nullable(Of Integer)

    <Column(Storage:="_col_OldMedicineID", DbType:="Int")>  _
    Public Property col_OldMedicineID() As Nullable(Of Integer)
        Get
            Return Me._col_OldMedicineID
        End Get
        Set

            ' Nullable Equals counts two Nothing values as equal but Nothing and 0 as different,
            ' so clearing a stored 0 raises both events.
            If (Me._col_OldMedicineID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_OldMedicineID = value
                Me.SendPropertyChanged("col_OldMedicineID")
            End If

        End Set
    End Property

#End Region

#Region "col_AnimalSpeciesID"
    Private _col_AnimalSpeciesID As Nullable(Of Integer)

    <Column(Storage:="_col_AnimalSpeciesID", DbType:="Int")>  _
    Public Property col_AnimalSpeciesID() As Nullable(Of Integer)
        Get
            Return Me._col_AnimalSpeciesID
        End Get
        Set

            If (Me._col_AnimalSpeciesID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_AnimalSpeciesID = value
                Me.SendPropertyChanged("col_AnimalSpeciesID")
            End If

        End Set
    End Property

#End Region

#Region "col_Instructions"
    Private _col_Instructions As String

    ''' <summary>
    ''' NVarChar(MAX) puts no length cap on the text, and the setter's String.Equals compares
    ''' ordinally and treats Nothing and an empty string as different values.
    ''' </summary>
    <Column(Storage:="_col_Instructions", DbType:="NVarChar(MAX)")>  _
    Public Property col_Instructions() As String
        Get
            Return Me._col_Instructions
        End Get
        Set

            If (String.Equals(Me._col_Instructions, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Instructions = value
                Me.SendPropertyChanged("col_Instructions")
            End If

        End Set
    End Property

#End Region

#Region "col_UserID"
    Private _col_UserID As Nullable(Of Integer)

    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As Nullable(Of Integer)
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

#End Region

End Class
