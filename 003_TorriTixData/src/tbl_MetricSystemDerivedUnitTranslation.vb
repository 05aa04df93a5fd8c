' Maps dbo.tbl_MetricSystemDerivedUnitTranslation rows for LINQ to SQL and links each row to two
' parent objects: a tbl_Country through col_LanguageCode and a tbl_MetricSystemDerivedUnit through
' col_RefID. Plain columns use the same pattern of compare, raise PropertyChanging, write, then
' raise PropertyChanged. The two association properties keep both sides consistent: they move this
' object between the parents' tbl_MetricSystemDerivedUnitTranslations collections and copy the
' parent's key into the foreign-key field. Once a parent has been loaded or assigned, the matching
' key property refuses direct changes, so from then on the link can only be changed through the
' association property.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Generic

Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping

<Table(Name:="dbo.tbl_MetricSystemDerivedUnitTranslation")>
Public Class tbl_MetricSystemDerivedUnitTranslation
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' col_ID is not marked as generated by the database, so the caller must set its value before
    ''' an insert.
    ''' </summary>
    Private _col_ID As Integer
    Private _col_RefID As Integer
    Private _col_LanguageCode As String
    Private _col_Name As String
    Private _col_UserID As Integer?
    Private _col_Abreviation As String
    ''' <summary>
    ''' EntityRef holds a reference to one parent row, either loaded by LINQ to SQL or assigned in
    ''' code. Its HasLoadedOrAssignedValue flag drives the guards in the key setters.
    ''' </summary>
    Private _tbl_Country As EntityRef(Of tbl_Country)
    Private _tbl_MetricSystemDerivedUnit As EntityRef(Of tbl_MetricSystemDerivedUnit)

    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Public Sub New()
        MyBase.New()
        ' Resets both references to the empty EntityRef value, which holds no object and reports
        ' no loaded or assigned value.
        _tbl_Country = CType(Nothing, EntityRef(Of tbl_Country))
        _tbl_MetricSystemDerivedUnit = CType(Nothing, EntityRef(Of tbl_MetricSystemDerivedUnit))
    End Sub

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)>
    Public Property col_ID() As Integer
        Get
            Return _col_ID
        End Get
        Set(ByVal value As Integer)
            If (_col_ID = value) = False Then
                SendPropertyChanging()
                _col_ID = value
                SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_RefID", DbType:="Int NOT NULL")>
    Public Property col_RefID() As Integer
        Get
            Return _col_RefID
        End Get
        Set(ByVal value As Integer)
            If (_col_RefID = value) = False Then
                ' Once the parent unit has been loaded or assigned, changing the raw key would
                ' make it disagree with the referenced object, so the change is refused. For
                ' example, after a unit with col_ID 7 is assigned, setting col_RefID to 8 throws.
                ' Setting it to 7 again stops at the equality check and does nothing.
                If _tbl_MetricSystemDerivedUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_RefID = value
                SendPropertyChanged("col_RefID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=False)>
    Public Property col_LanguageCode() As String
        Get
            Return _col_LanguageCode
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_LanguageCode, value) = False Then
                ' This is the same guard as in col_RefID, tied to the country reference instead.
                If _tbl_Country.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                SendPropertyChanging()
                _col_LanguageCode = value
                SendPropertyChanged("col_LanguageCode")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Name", DbType:="NVarChar(20) NOT NULL", CanBeNull:=False)>
    Public Property col_Name() As String
        Get
            Return _col_Name
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Name, value) = False Then
                SendPropertyChanging()
                _col_Name = value
                SendPropertyChanged("col_Name")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")>
    Public Property col_UserID() As Integer?
        Get
            Return _col_UserID
        End Get
        Set(ByVal value As Integer?)
            If _col_UserID.Equals(value) = False Then
                SendPropertyChanging()
                _col_UserID = value
                SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Abreviation", DbType:="NVarChar(10)")>
    Public Property col_Abreviation() As String
        Get
            Return _col_Abreviation
        End Get
        Set(ByVal value As String)
            If String.Equals(_col_Abreviation, value) = False Then
                SendPropertyChanging()
                _col_Abreviation = value
                SendPropertyChanged("col_Abreviation")
            End If
        End Set
    End Property

    <Association(Name:="tbl_Country_tbl_MetricSystemDerivedUnitTranslation", Storage:="_tbl_Country", ThisKey:="col_LanguageCode", OtherKey:="col_Culturename", IsForeignKey:=True)>
    Public Property tbl_Country() As tbl_Country
        Get
            Return _tbl_Country.Entity
        End Get
        Set(ByVal value As tbl_Country)
            Dim previousValue As tbl_Country = _tbl_Country.Entity
            ' The block runs when the target differs or when nothing has been loaded or assigned
            ' yet. This lets the first assignment go through even when it matches the current
            ' Entity, for example Nothing to Nothing.
            If Object.Equals(previousValue, value) = False OrElse _tbl_Country.HasLoadedOrAssignedValue = False Then
                SendPropertyChanging()
                ' The old parent is unlinked first: this reference is cleared, then this object is
                ' removed from that parent's collection, so it is not left in the old parent's
                ' list.
                If previousValue IsNot Nothing Then
                    _tbl_Country.Entity = Nothing
                    previousValue.tbl_MetricSystemDerivedUnitTranslations.Remove(Me)
                End If
                _tbl_Country.Entity = value
                If value IsNot Nothing Then
                    value.tbl_MetricSystemDerivedUnitTranslations.Add(Me)
                    ' The key is written to the field rather than through col_LanguageCode,
                    ' because that setter would now throw: the reference holds a value. Whatever
                    ' the country's col_Culturename holds becomes this row's language code.
                    _col_LanguageCode = value.col_Culturename
                Else
                    ' Detaching leaves no language code. Only PropertyChanging and the tbl_Country
                    ' PropertyChanged are raised; no event names col_LanguageCode itself.
                    _col_LanguageCode = Nothing
                End If
                SendPropertyChanged("tbl_Country")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MetricSystemDerivedUnit_tbl_MetricSystemDerivedUnitTranslation", Storage:="_tbl_MetricSystemDerivedUnit", ThisKey:="col_RefID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_MetricSystemDerivedUnit() As tbl_MetricSystemDerivedUnit
        Get
            Return _tbl_MetricSystemDerivedUnit.Entity
        End Get
        Set(ByVal value As tbl_MetricSystemDerivedUnit)
            Dim previousValue As tbl_MetricSystemDerivedUnit = _tbl_MetricSystemDerivedUnit.Entity
            If Object.Equals(previousValue, value) = False OrElse _tbl_MetricSystemDerivedUnit.HasLoadedOrAssignedValue = False Then
                SendPropertyChanging()
                If previousValue IsNot Nothing Then
                    _tbl_MetricSystemDerivedUnit.Entity = Nothing
                    previousValue.tbl_MetricSystemDerivedUnitTranslations.Remove(Me)
                End If
                _tbl_MetricSystemDerivedUnit.Entity = value
                If value IsNot Nothing Then
                    value.tbl_MetricSystemDerivedUnitTranslations.Add(Me)
                    ' The parent's key is copied into the field directly for the same reason as in
                    ' tbl_Country. For example, a unit with col_ID 12 gives _col_RefID 12.
                    _col_RefID = value.col_ID
                Else
                    ' The key is a plain Integer and cannot hold Nothing, so detaching stores 0
                    ' instead.
                    _col_RefID = 0
                End If
                SendPropertyChanged("tbl_MetricSystemDerivedUnit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' The shared empty-name args are reused for each PropertyChanging, and the null check skips
    ''' raising when nobody is subscribed.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If PropertyChangingEvent IsNot Nothing Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If PropertyChangedEvent IsNot Nothing Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
