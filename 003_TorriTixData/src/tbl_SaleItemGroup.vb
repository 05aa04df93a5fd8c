' Maps each row of the dbo.tbl_SaleItemGroup table to an object for LINQ to SQL, with an identity
' key, an optional user number and a required name. Every property setter follows one pattern:
' compare the new value with the stored field, and only when they differ raise PropertyChanging,
' write the field, then raise PropertyChanged with the property's name. This order lets a listener
' such as a DataContext record the old value before the write.
#Region "Imports"
Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

#End Region

<Table(Name:="dbo.tbl_SaleItemGroup")>
Public Class tbl_SaleItemGroup
    Implements INotifyPropertyChanging, INotifyPropertyChanged

#Region "Private fields for all columns in table"

    Private _col_ID As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _col_Name As String

#End Region

    Public Sub New()
        MyBase.New()

    End Sub

#Region "Public Properties"
    ''' <summary>
    ''' IsDbGenerated means the database produces this key, and AutoSync.OnInsert copies the
    ''' generated number back into the field after the row is inserted.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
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
            ' Nullable.Equals treats two Nothing values as equal, so writing Nothing over Nothing
            ' raises no events, while writing 5 over Nothing raises both.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return Me._col_Name
        End Get
        Set(ByVal value As String)
            ' Shared String.Equals copes with Nothing on either side and compares ordinally, so
            ' changing "a" to "A" counts as a change. The setter checks neither the 50-character
            ' limit nor NOT NULL; those appear only in the mapping.
            If (String.Equals(Me._col_Name, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Name = value
                Me.SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

#End Region

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One instance with an empty property name is reused for every PropertyChanging event, so
    ''' handlers learn that the object is about to change but not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
