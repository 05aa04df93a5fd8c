' Maps one row of dbo.tbl_CustomerType for LINQ to SQL, with four column properties and two
' one-to-many associations, to translation rows and to customers. Each column setter acts only
' when the new value differs from the stored one: it raises PropertyChanging before the write and
' PropertyChanged after it. The constructor wires both EntitySets to attach and detach callbacks,
' so adding or removing a child also sets or clears that child's back-reference.
' LocalizedCustomerTypeName looks up a display name by col_ID and falls back to "N/A".
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_CustomerType")> _
Public Class tbl_CustomerType
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

#Region " ID "
    ''' <summary>
    ''' Returns the primary key; on a new entity it stays 0 until an insert syncs the database
    ''' identity back.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function
#End Region

    Public ReadOnly Property LocalizedCustomerTypeName As String
        Get
            ' The name comes from Translations.Instance.CustomerTypes keyed by col_ID, not from
            ' the tbl_CustomerTypeTranslations association, so the child set is never touched
            ' here.
            Dim res = Translations.Instance _
                        .CustomerTypes _
                        .GetValue(col_ID)
            ' A Nothing result from the lookup yields the fixed text "N/A" rather than Nothing.
            If res IsNot Nothing Then Return res
            Return "N/A"
        End Get
    End Property

#Region " Prop declarations "
    Private _col_ID As Integer
    Private _col_UserID As System.Nullable(Of Integer)
    Private _col_pvRef As System.String
    Private _col_CustomerTypeCodeEnumID As Integer
    Private _tbl_CustomerTypeTranslations As EntitySet(Of tbl_CustomerTypeTranslation)
    Private _tbl_Customers As EntitySet(Of tbl_Customer)
#End Region

#Region " Ctor "
    Public Sub New()
        ' Each EntitySet gets an attach and a detach callback, so collection edits also update the
        ' child side of the relationship.
        Me._tbl_CustomerTypeTranslations = New EntitySet(Of tbl_CustomerTypeTranslation)(AddressOf attach_tbl_CustomerTypeTranslations, AddressOf detach_tbl_CustomerTypeTranslations)
        Me._tbl_Customers = New EntitySet(Of tbl_Customer)(AddressOf attach_tbl_Customers, AddressOf detach_tbl_Customers)
    End Sub
#End Region

#Region " Columns (INCLUDED)"
    ''' <summary>
    ''' IsDbGenerated with AutoSync.OnInsert means the database assigns this identity value and it
    ''' is read back into the property after insert.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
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
        Set(ByVal value As System.Nullable(Of Integer))
            ' Nullable.Equals counts two Nothing values as equal, so assigning Nothing over
            ' Nothing raises no events.
            If Not Nullable.Equals(Me._col_UserID, value) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_pvRef", DbType:="NVarChar(50)")> _
    Public Property col_pvRef() As System.String
        Get
            Return Me._col_pvRef
        End Get
        Set(ByVal value As System.String)
            ' The shared String.Equals accepts Nothing on either side and compares ordinally, so
            ' changing "a" to "A" counts as a change.
            If (String.Equals(Me._col_pvRef, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_pvRef = value
                Me.SendPropertyChanged("col_pvRef")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_CustomerTypeCodeEnumID", DbType:="Int NOT NULL")> _
    Public Property col_CustomerTypeCodeEnumID() As Integer
        Get
            Return Me._col_CustomerTypeCodeEnumID
        End Get
        Set(ByVal value As Integer)
            If (Me._col_CustomerTypeCodeEnumID <> value) Then
                Me.SendPropertyChanging()
                Me._col_CustomerTypeCodeEnumID = value
                Me.SendPropertyChanged("col_CustomerTypeCodeEnumID")
            End If
        End Set
    End Property
#End Region

#Region " Associations "

    ''' <summary>
    ''' Joins this col_ID to the translation's col_refID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CustomerType_tbl_CustomerTypeTranslation", Storage:="_tbl_CustomerTypeTranslations", ThisKey:="col_ID", OtherKey:="col_refID")> _
    Public Property tbl_CustomerTypeTranslations() As EntitySet(Of tbl_CustomerTypeTranslation)
        Get
            Return Me._tbl_CustomerTypeTranslations
        End Get
        Set(ByVal value As EntitySet(Of tbl_CustomerTypeTranslation))
            ' Assign replaces the contents of the existing EntitySet instead of swapping the
            ' instance, so the constructor's callbacks stay in effect.
            Me._tbl_CustomerTypeTranslations.Assign(value)
        End Set
    End Property

    ''' <summary>
    ''' Joins this col_ID to the customer's col_CustomerTypeID.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_CustomerType_tbl_Customer", Storage:="_tbl_Customers", ThisKey:="col_ID", OtherKey:="col_CustomerTypeID")> _
    Public Property tbl_Customers() As EntitySet(Of tbl_Customer)
        Get
            Return Me._tbl_Customers
        End Get
        Set(ByVal value As EntitySet(Of tbl_Customer))
            Me._tbl_Customers.Assign(value)
        End Set
    End Property

#End Region

#Region " INotifyPropertyChanging/INotifyPropertyChanged "
    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    ''' <summary>
    ''' One shared args object with an empty property name is reused for every changing event, so
    ''' listeners cannot tell which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' PropertyChanged, unlike PropertyChanging, carries the name of the changed property.
            RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If
    End Sub

#End Region

    ''' <summary>
    ''' PropertyChanging is raised before the child's back-reference is set to this instance.
    ''' </summary>
    Private Sub attach_tbl_CustomerTypeTranslations(ByVal entity As tbl_CustomerTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_CustomerType = Me
    End Sub

    Private Sub detach_tbl_CustomerTypeTranslations(ByVal entity As tbl_CustomerTypeTranslation)
        Me.SendPropertyChanging()
        entity.tbl_CustomerType = Nothing
    End Sub

    Private Sub attach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_CustomerType = Me
    End Sub

    ''' <summary>
    ''' Clearing the back-reference leaves the customer without a type; its foreign key handling
    ''' lies in tbl_Customer.
    ''' </summary>
    Private Sub detach_tbl_Customers(ByVal entity As tbl_Customer)
        Me.SendPropertyChanging()
        entity.tbl_CustomerType = Nothing
    End Sub

End Class
