' Maps the dbo.tbl_Consent table to a LINQ to SQL entity that holds one consent text with its
' type, title, prompt, dates, active flag and user id, plus two child collections keyed on its
' identity column. Each mapped property setter compares the new value with the stored one and,
' only on a difference, raises PropertyChanging, writes the field, then raises PropertyChanged.
' The constructor builds both child EntitySets with attach and detach callbacks, so adding a child
' to either set points that child's tbl_Consent back at this consent and removing it clears that
' reference.
Option Explicit On
#Region " Namespace Imports  "
Imports System
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Data
Imports System.ComponentModel
#End Region
<Table(Name:="dbo.tbl_Consent")> _
Public Class tbl_Consent
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged


    ''' <summary>
    ''' One shared instance with an empty property name is passed for every PropertyChanging event,
    ''' so listeners learn only that this entity is about to change, not which property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_Type As String

    Private _col_Title As String

    Private _col_Content As String

    Private _col_AcceptancePrompt As String

    Private _col_CreatedDate As Date

    Private _col_ModifiedDate As Date

    Private _col_Active As Boolean

    Private _col_UserID As Integer

    Private _tbl_CustomerConsentExtendedValidities As EntitySet(Of tbl_CustomerConsentExtendedValidity)

    Private _tbl_CustomerConsents As EntitySet(Of tbl_CustomerConsent)
    ''' <summary>
    ''' Returns the identity key, which stays 0 on a new object until an insert writes the database
    ''' value back through AutoSync.OnInsert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return Me.col_ID
    End Function
    Public Sub New()
        MyBase.New
        ' The sets must exist before any association getter or setter runs, because both use the
        ' field directly; the callbacks keep each child's back-reference in step with set
        ' membership.
        Me._tbl_CustomerConsentExtendedValidities = New EntitySet(Of tbl_CustomerConsentExtendedValidity)(AddressOf Me.attach_tbl_CustomerConsentExtendedValidities, AddressOf Me.detach_tbl_CustomerConsentExtendedValidities)
        Me._tbl_CustomerConsents = New EntitySet(Of tbl_CustomerConsent)(AddressOf Me.attach_tbl_CustomerConsents, AddressOf Me.detach_tbl_CustomerConsents)
    End Sub

    ''' <summary>
    ''' The database assigns this value on insert, so setting it by hand on a new row has no effect
    ''' on the stored key.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Assigning the value already held raises no events, so the entity is not reported as
            ' changed.
            If ((Me._col_ID = value) _
                        = False) Then
                ' PropertyChanging fires before the field is written so a change tracker can
                ' capture the old state; PropertyChanged follows with the new value in place.
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The NOT NULL rule lives only in the mapping; this setter still accepts Nothing.
    ''' </summary>
    <Column(Storage:="_col_Type", DbType:="NVarChar(50) NOT NULL", CanBeNull:=False)> _
    Public Property col_Type() As String
        Get
            Return Me._col_Type
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals treats two Nothing values as equal and Nothing as different
            ' from an empty string; it compares ordinally, so "Email" replaced by "email" counts
            ' as a change.
            If (String.Equals(Me._col_Type, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Title", DbType:="NVarChar(200) NOT NULL", CanBeNull:=False)> _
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

    <Column(Storage:="_col_Content", DbType:="NVarChar(MAX) NOT NULL", CanBeNull:=False)> _
    Public Property col_Content() As String
        Get
            Return Me._col_Content
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_Content, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_Content = value
                Me.SendPropertyChanged("col_Content")
            End If
        End Set
    End Property

    <Column(Storage:="_col_AcceptancePrompt", DbType:="NVarChar(500) NOT NULL", CanBeNull:=False)> _
    Public Property col_AcceptancePrompt() As String
        Get
            Return Me._col_AcceptancePrompt
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_AcceptancePrompt, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_AcceptancePrompt = value
                Me.SendPropertyChanged("col_AcceptancePrompt")
            End If
        End Set
    End Property

    ''' <summary>
    ''' An unassigned Date holds Date.MinValue, which lies below the SQL DateTime range, so this
    ''' must be set before the row is submitted.
    ''' </summary>
    <Column(Storage:="_col_CreatedDate", DbType:="DateTime NOT NULL")> _
    Public Property col_CreatedDate() As Date
        Get
            Return Me._col_CreatedDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_CreatedDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_ModifiedDate", DbType:="DateTime NOT NULL")> _
    Public Property col_ModifiedDate() As Date
        Get
            Return Me._col_ModifiedDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_ModifiedDate = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_ModifiedDate = value
                Me.SendPropertyChanged("col_ModifiedDate")
            End If
        End Set
    End Property

    <Column(Storage:="_col_Active", DbType:="Bit NOT NULL")> _
    Public Property col_Active() As Boolean
        Get
            Return Me._col_Active
        End Get
        Set(ByVal value As Boolean)
            If ((Me._col_Active = value) _
                        = False) Then
                Me.SendPropertyChanging()
                Me._col_Active = value
                Me.SendPropertyChanged("col_Active")
            End If
        End Set
    End Property

    ''' <summary>
    ''' A plain integer column; no association object is mapped for it here.
    ''' </summary>
    <Column(Storage:="_col_UserID", DbType:="Int NOT NULL")> _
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

    ''' <summary>
    ''' Joins this row's col_ID to col_ConsentID on the child table, one consent to many children.
    ''' </summary>
    <Association(Name:="tbl_Consent_tbl_CustomerConsentExtendedValidity", Storage:="_tbl_CustomerConsentExtendedValidities", ThisKey:="col_ID", OtherKey:="col_ConsentID")> _
    Public Property tbl_CustomerConsentExtendedValidities() As EntitySet(Of tbl_CustomerConsentExtendedValidity)
        Get
            Return Me._tbl_CustomerConsentExtendedValidities
        End Get
        Set(ByVal value As EntitySet(Of tbl_CustomerConsentExtendedValidity))
            ' Assign replaces the contents of the existing set rather than the set itself, so the
            ' attach and detach callbacks run for the items added and removed.
            Me._tbl_CustomerConsentExtendedValidities.Assign(value)
        End Set
    End Property

    <Association(Name:="tbl_Consent_tbl_CustomerConsent", Storage:="_tbl_CustomerConsents", ThisKey:="col_ID", OtherKey:="col_ConsentID")> _
    Public Property tbl_CustomerConsents() As EntitySet(Of tbl_CustomerConsent)
        Get
            Return Me._tbl_CustomerConsents
        End Get
        Set(ByVal value As EntitySet(Of tbl_CustomerConsent))
            Me._tbl_CustomerConsents.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Raises the event only when a handler is attached; derived types can override it to add
    ''' behaviour around every change.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, a new argument object carrying the property name is made on each
    ''' call.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing) _
                    = True) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

    Private Sub attach_tbl_CustomerConsentExtendedValidities(ByVal entity As tbl_CustomerConsentExtendedValidity)
        ' The parent announces a change before the child is re-pointed, since set membership
        ' counts as part of this entity's state.
        Me.SendPropertyChanging()
        ' Links the newly added child to this consent, which keeps its col_ConsentID side of the
        ' association consistent with the collection.
        entity.tbl_Consent = Me
    End Sub

    Private Sub detach_tbl_CustomerConsentExtendedValidities(ByVal entity As tbl_CustomerConsentExtendedValidity)
        Me.SendPropertyChanging()
        ' Only the child's reference is cleared here; this code does not delete the child row.
        entity.tbl_Consent = Nothing
    End Sub

    Private Sub attach_tbl_CustomerConsents(ByVal entity As tbl_CustomerConsent)
        Me.SendPropertyChanging()
        ' Same linking step as for extended validities, applied to the customer consent
        ' collection.
        entity.tbl_Consent = Me
    End Sub

    Private Sub detach_tbl_CustomerConsents(ByVal entity As tbl_CustomerConsent)
        Me.SendPropertyChanging()
        ' Removing a customer consent from the set leaves it with no parent consent.
        entity.tbl_Consent = Nothing
    End Sub

End Class
