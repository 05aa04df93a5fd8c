' LINQ to SQL entity for dbo.tbl_InsuranceClaimConnectedDiagnosis: each row ties a diagnosis code,
' date and line number to one journal attachment through col_JournalAttachmentID. Every column
' setter compares first, then raises PropertyChanging, stores the field and raises PropertyChanged
' with the column name, which lets a DataContext track originals and mark the row dirty.
' OnValidate stamps the current user before the row is saved. The tbl_JournalAttachment property
' keeps the foreign key, this side's reference and the parent's child collection in step.
Option Strict Off
Imports System.ComponentModel
<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_InsuranceClaimConnectedDiagnosis")>
Public Class tbl_InsuranceClaimConnectedDiagnosi
    Inherits EntityBase
    Implements INotifyPropertyChanging, INotifyPropertyChanged

    ''' <summary>
    ''' A single shared instance with an empty name is reused for every changing notification, so
    ''' listeners are not told which property is about to change.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_JournalAttachmentID As Integer

    Private _col_DiagnosisCode As String

    Private _col_DiagnosisDate As Date

    Private _col_LineNumber As Integer

    Private _col_ResponsibleUserID As Integer

    Private _col_SkilledDiagnosis As String

    Private _col_UserId As Integer

    ''' <summary>
    ''' Holds the loaded or assigned parent; its HasLoadedOrAssignedValue flag decides whether
    ''' col_JournalAttachmentID may still be set directly.
    ''' </summary>
    Private _tbl_JournalAttachment As System.Data.Linq.EntityRef(Of tbl_JournalAttachment)

    ''' <summary>
    ''' Returns the identity key, which stays 0 on a new row until the database assigns it on
    ''' insert.
    ''' </summary>
    Public Overrides Function GetID() As Integer
        Return col_ID
    End Function

    ''' <summary>
    ''' LINQ to SQL calls a method with this name and signature during SubmitChanges for each
    ''' tracked insert, update or delete, so any caller-set col_UserId is replaced by the current
    ''' user's id.
    ''' </summary>
    Private Sub OnValidate(ByVal action As System.Data.Linq.ChangeAction)
        Me.col_UserId = Torritix.Security.User.UserId
    End Sub

    Public Sub New()
        MyBase.New()
        ' The default EntityRef holds no entity and reports HasLoadedOrAssignedValue as False, so
        ' the foreign key can be set directly until a parent is assigned or loaded.
        Me._tbl_JournalAttachment = CType(Nothing, System.Data.Linq.EntityRef(Of tbl_JournalAttachment))
    End Sub

    ''' <summary>
    ''' The key is generated by the database and written back after insert because of
    ''' AutoSync.OnInsert, so a value set by hand on a new row does not choose the key.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", AutoSync:=Global.System.Data.Linq.Mapping.AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=True, IsDbGenerated:=True)>
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set(ByVal value As Integer)
            ' Skipping equal values means reassigning the same key raises no events and does not
            ' mark the row changed.
            If ((Me._col_ID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>
    Public Property col_JournalAttachmentID() As Integer
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_JournalAttachmentID = value) = False) Then
                ' Once a parent is loaded or assigned, changing the raw ID throws
                ' ForeignKeyReferenceAlreadyHasValueException; change tbl_JournalAttachment
                ' instead so the ID and reference cannot disagree.
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging()
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' The setter checks neither length nor null; the column allows at most 10 characters and no
    ''' null, so violations only surface when changes are submitted.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiagnosisCode", DbType:="NVarChar(10) NOT NULL", CanBeNull:=False)>
    Public Property col_DiagnosisCode() As String
        Get
            Return Me._col_DiagnosisCode
        End Get
        Set(ByVal value As String)
            ' The shared String.Equals accepts Nothing on either side, and Nothing versus an empty
            ' string counts as a change.
            If (String.Equals(Me._col_DiagnosisCode, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DiagnosisCode = value
                Me.SendPropertyChanged("col_DiagnosisCode")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_DiagnosisDate", DbType:="DateTime NOT NULL")>
    Public Property col_DiagnosisDate() As Date
        Get
            Return Me._col_DiagnosisDate
        End Get
        Set(ByVal value As Date)
            If ((Me._col_DiagnosisDate = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_DiagnosisDate = value
                Me.SendPropertyChanged("col_DiagnosisDate")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_LineNumber", DbType:="Int NOT NULL")>
    Public Property col_LineNumber() As Integer
        Get
            Return Me._col_LineNumber
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_LineNumber = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_LineNumber = value
                Me.SendPropertyChanged("col_LineNumber")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ResponsibleUserID", DbType:="Int NOT NULL")>
    Public Property col_ResponsibleUserID() As Integer
        Get
            Return Me._col_ResponsibleUserID
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_ResponsibleUserID = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_ResponsibleUserID = value
                Me.SendPropertyChanged("col_ResponsibleUserID")
            End If
        End Set
    End Property

    ''' <summary>
    ''' Optional column holding up to 70 characters; Nothing is stored as NULL.
    ''' </summary>
    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_SkilledDiagnosis", DbType:="NVarChar(70)")>
    Public Property col_SkilledDiagnosis() As String
        Get
            Return Me._col_SkilledDiagnosis
        End Get
        Set(ByVal value As String)
            If (String.Equals(Me._col_SkilledDiagnosis, value) = False) Then
                Me.SendPropertyChanging()
                Me._col_SkilledDiagnosis = value
                Me.SendPropertyChanged("col_SkilledDiagnosis")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UserId", DbType:="Int NOT NULL")>
    Public Property col_UserId() As Integer
        Get
            Return Me._col_UserId
        End Get
        Set(ByVal value As Integer)
            If ((Me._col_UserId = value) = False) Then
                Me.SendPropertyChanging()
                Me._col_UserId = value
                Me.SendPropertyChanged("col_UserId")
            End If
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_JournalAttachment_tbl_InsuranceClaimConnectedDiagnosi", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=True)>
    Public Property tbl_JournalAttachment() As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set(ByVal value As tbl_JournalAttachment)
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            ' The setter also runs when values are equal but nothing is loaded yet, so assigning
            ' Nothing to an untouched reference still records it as assigned.
            If ((Object.Equals(previousValue, value) = False) OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = False)) Then
                Me.SendPropertyChanging()
                If ((previousValue Is Nothing) = False) Then
                    ' The reference is cleared before Remove, so a re-entrant call to this setter
                    ' from the old parent would see Nothing on both sides and do nothing.
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_InsuranceClaimConnectedDiagnosis.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If ((value Is Nothing) = False) Then
                    ' After joining the new parent's collection the key is copied into the field
                    ' directly, bypassing col_JournalAttachmentID's guard, which would now throw;
                    ' for a parent with col_ID 42 the key becomes 42.
                    value.tbl_InsuranceClaimConnectedDiagnosis.Add(Me)
                    Me._col_JournalAttachmentID = value.col_ID
                Else
                    ' Clearing the parent resets the key to 0.
                    Me._col_JournalAttachmentID = CType(Nothing, Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property

    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

    ''' <summary>
    ''' Events are raised only when a handler is attached, such as a DataContext tracking this row.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If ((Me.PropertyChangingEvent) IsNot Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub

    ''' <summary>
    ''' Unlike the changing event, each changed notification gets new args carrying the property
    ''' name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As String)
        If ((Me.PropertyChangedEvent) IsNot Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub

End Class
