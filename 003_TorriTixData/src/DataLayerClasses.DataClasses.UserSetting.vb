' Maps one row of dbo.tbl_UserSetting for LINQ to SQL: a text key and an XML value stored against
' a user ID. Its setters raise PropertyChanging before and PropertyChanged after each real change
' so the DataContext can track edits. It has no associations, so the constructor only calls the
' base.
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_UserSetting")>
Public Class tbl_UserSetting
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer
    Private _col_UserID As Integer
    Private _col_Key As String
    Private _col_Value As XElement

    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' The database assigns this identity value. It is copied back after insert, so a new setting
    ''' reads 0 until SubmitChanges runs.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(value As Integer)
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")>
    Public Property col_UserID() As Integer
        Get
            Return Me._col_UserID
        End Get
        Set(value As Integer)
            If ((Me._col_UserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Key", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)>
    Public Property col_Key() As String
        Get
            Return Me._col_Key
        End Get
        Set(value As String)
            ' The comparison is ordinal and case-sensitive, so "Theme" and "theme" count as
            ' different values.
            If (String.Equals(Me._col_Key, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Key = value
                Me.SendPropertyChanged("col_Key")
            End If
        End Set
    End Property

    ''' <summary>
    ''' UpdateCheck.Never leaves the XML column out of the optimistic concurrency check on update.
    ''' </summary>
    <Column(Storage:="_col_Value", DbType:="Xml", UpdateCheck:=UpdateCheck.Never)>
    Public Property col_Value() As XElement
        Get
            Return Me._col_Value
        End Get
        Set(value As XElement)
            ' Object.Equals on XElement compares references. Assigning a different element with
            ' identical content still raises both events. Editing the current element in place
            ' raises neither, so such edits are not signalled through this setter.
            If (Object.Equals(Me._col_Value, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Value = value
                Me.SendPropertyChanged("col_Value")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Sends the shared empty-name args, and only when a handler is attached.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent Is Nothing) = False) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
