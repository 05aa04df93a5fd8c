' Maps the dbo.tbl_MetricSystemDerivedUnit table as a LINQ to SQL entity: a unit with an integer
' ratio used to turn quantities into whole SKU amounts, a display name taken from its translation
' rows, and a foreign key to tbl_MetricSystemUnit. Every column setter raises PropertyChanging
' before the write and PropertyChanged after it, but only when the value actually differs, so
' change tracking sees each real edit once. The two association properties keep both ends of each
' relationship in step. Once the unit reference has been loaded or assigned, the foreign key can
' only be changed through tbl_MetricSystemUnit.
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Linq.Expressions
Imports System.ComponentModel
Imports System
Imports System.Collections.Generic
Imports Torritix.Core
Imports Torritix.Security
Imports Torritix.Utility

<Table(Name:="dbo.tbl_MetricSystemDerivedUnit")> _
Public Class tbl_MetricSystemDerivedUnit
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging
    Implements System.ComponentModel.INotifyPropertyChanged


#Region "Private Fields"

    Private _col_ID As Integer

    Private _col_MetricSystemUnitID As Integer

    Private _col_IsSKU As Boolean

    Private _col_Ratio As Integer

    Private _col_UserID As System.Nullable(Of Integer)

    Private _tbl_MetricSystemDerivedUnitTranslations As EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)

    Private _tbl_MetricSystemUnit As EntityRef(Of tbl_MetricSystemUnit)

#End Region

    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    Public ReadOnly Property col_Name As String
        Get
            Return GetTranslation()
        End Get
    End Property

    Public Function GetTranslation() As String
        ' Only the stored language code is lowercased before the comparison, so a match depends on
        ' User.UserLanguageCode already being lowercase.
        Dim tmpTranslationLanguageRecords = From t In tbl_MetricSystemDerivedUnitTranslations Where t.col_RefID = col_ID AndAlso t.col_LanguageCode.ToLower = User.UserLanguageCode
        ' FirstOrDefault returns Nothing when no row matches; when several rows match, the first
        ' one in the set's order wins.
        Dim tmpCurrentLanguageTranslationRecord = tmpTranslationLanguageRecords.Select(Function(t) t).FirstOrDefault
        If tmpCurrentLanguageTranslationRecord IsNot Nothing Then
            Return tmpCurrentLanguageTranslationRecord.col_Name
        Else
            ' This marker text is the fallback, so col_Name and ToString still return text when
            ' the current language has no translation.
            Return "(*No Transl!)"
        End If
    End Function

    Public Function ConvertToSKU(ByVal pQuantity As Decimal) As Integer
        Dim tmpResult As Decimal
        ' The multiplication is done in Decimal, so a fractional quantity survives until the
        ' return; for example 2.5 * 12 = 30.
        tmpResult = pQuantity * col_Ratio
        ' The implicit Decimal-to-Integer narrowing rounds half to even, so 0.5 * 3 = 1.5 returns
        ' 2 and 0.5 * 5 = 2.5 also returns 2; a product outside the Integer range throws
        ' OverflowException.
        Return tmpResult
    End Function

    Public Overrides Function ToString() As String
        Return (GetTranslation())
    End Function

    Public Sub New()
        ' The attach and detach callbacks run when translations are added to or removed from this
        ' set, keeping each translation's back-reference pointed at this unit.
        Me._tbl_MetricSystemDerivedUnitTranslations = New EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)(AddressOf Me.attach_tbl_MetricSystemDerivedUnitTranslations, AddressOf Me.detach_tbl_MetricSystemDerivedUnitTranslations)
        ' This resets the reference to the default empty EntityRef, so HasLoadedOrAssignedValue
        ' stays False until the unit is loaded or assigned.
        Me._tbl_MetricSystemUnit = Nothing
    End Sub

    <Column(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=True)> _
    Public Property col_ID As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If (Me._col_ID <> value) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_MetricSystemUnitID", DbType:="Int NOT NULL")> _
    Public Property col_MetricSystemUnitID As Integer
        Get
            Return Me._col_MetricSystemUnitID
        End Get
        Set
            If (Me._col_MetricSystemUnitID <> value) Then
                ' After the reference is loaded or assigned, changing the raw ID here throws;
                ' changes must go through the tbl_MetricSystemUnit property, which updates both
                ' the reference and the ID.
                If Me._tbl_MetricSystemUnit.HasLoadedOrAssignedValue Then
                    Throw New ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_MetricSystemUnitID = value
                Me.SendPropertyChanged("col_MetricSystemUnitID")
            End If
        End Set
    End Property

    <Column(Storage:="_col_IsSKU", DbType:="Bit NOT NULL")> _
    Public Property col_IsSKU As Boolean
        Get
            Return Me._col_IsSKU
        End Get
        Set
            If (Me._col_IsSKU <> value) Then
                Me.SendPropertyChanging()
                Me._col_IsSKU = value
                Me.SendPropertyChanged("col_IsSKU")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Ratio", DbType:="Int NOT NULL")> _
    Public Property col_Ratio As Integer
        Get
            Return Me._col_Ratio
        End Get
        Set
            If (Me._col_Ratio <> value) Then
                Me.SendPropertyChanging()
                Me._col_Ratio = value
                Me.SendPropertyChanged("col_Ratio")
            End If
        End Set
    End Property

    <Column(Storage:="_col_UserID", DbType:="Int")> _
    Public Property col_UserID As Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Equals on the Nullable treats Nothing as a value of its own, so switching between
            ' Nothing and a number counts as a change.
            If (Me._col_UserID.Equals(value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property

    <Association(Name:="tbl_MetricSystemDerivedUnit_tbl_MetricSystemDerivedUnitTranslation", Storage:="_tbl_MetricSystemDerivedUnitTranslations", ThisKey:="col_ID", OtherKey:="col_RefID")> _
    Public Property tbl_MetricSystemDerivedUnitTranslations As EntitySet(Of tbl_MetricSystemDerivedUnitTranslation)
        Get
            Return Me._tbl_MetricSystemDerivedUnitTranslations
        End Get
        Set
            ' Assign replaces the contents of the existing set instead of swapping in a new
            ' instance, so the attach and detach callbacks fire for each item.
            Me._tbl_MetricSystemDerivedUnitTranslations.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_MetricSystemUnit_tbl_MetricSystemDerivedUnit", Storage:="_tbl_MetricSystemUnit", ThisKey:="col_MetricSystemUnitID", OtherKey:="col_ID", IsForeignKey:=True)> _
    Public Property tbl_MetricSystemUnit As tbl_MetricSystemUnit
        Get
            Return Me._tbl_MetricSystemUnit.Entity
        End Get
        Set
            Dim previousValue As tbl_MetricSystemUnit = Me._tbl_MetricSystemUnit.Entity
            ' The block also runs when the value is unchanged but the reference has never been
            ' loaded, so the first assignment is always recorded.
            If ((Object.Equals(previousValue, value) = False) _
                        OrElse (Me._tbl_MetricSystemUnit.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If (Not (previousValue) Is Nothing) Then
                    ' This side is cleared before the old parent's collection is changed, so the
                    ' back-reference update that the removal triggers finds the new state.
                    Me._tbl_MetricSystemUnit.Entity = Nothing
                    previousValue.tbl_MetricSystemDerivedUnits.Remove(Me)
                End If
                Me._tbl_MetricSystemUnit.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_MetricSystemDerivedUnits.Add(Me)
                    Me._col_MetricSystemUnitID = value.col_ID
                Else
                    ' Assigning Nothing to the Integer field stores 0.
                    Me._col_MetricSystemUnitID = Nothing
                End If
                Me.SendPropertyChanged("tbl_MetricSystemUnit")
            End If
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' A single shared args object with an empty property name is reused for every changing
    ''' notification.
    ''' </summary>
    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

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

    Private Sub attach_tbl_MetricSystemDerivedUnitTranslations(ByVal entity As tbl_MetricSystemDerivedUnitTranslation)
        Me.SendPropertyChanging()
        ' Setting the translation's back-reference lets that entity's own setter update its side,
        ' including its key.
        entity.tbl_MetricSystemDerivedUnit = Me
    End Sub

    Private Sub detach_tbl_MetricSystemDerivedUnitTranslations(ByVal entity As tbl_MetricSystemDerivedUnitTranslation)
        Me.SendPropertyChanging()
        ' Clearing the back-reference detaches the translation from this unit.
        entity.tbl_MetricSystemDerivedUnit = Nothing
    End Sub

End Class
