' Maps each row of the dbo.tbl_VarReportRecievedData table to an object for System.Data.Linq, so a
' DataContext can read it, track edits and write them back. Every scalar property setter compares
' the new value with the stored one and only then raises PropertyChanging, stores the value and
' raises PropertyChanged; that change tracking depends on this order. Two foreign-key integers are
' each paired with an EntityRef to a parent entity. Setting a parent reference also keeps the
' parent's tbl_VarReportRecievedDatas collection and the matching key column in step.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Linq.Expressions


<Table(Name:="dbo.tbl_VarReportRecievedData")>  _
Public Class tbl_VarReportRecievedData
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One shared, empty-named instance is reused for every PropertyChanging notification, because
    ''' SendPropertyChanging never passes a property name.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    Private _col_ID As Integer
    
    Private _col_WsTransferRecievedID As Integer
    
    Private _col_JournalAttachmentID As Integer
    
    Private _col_ValueName As String
    
    Private _col_ValueType As Integer
    
    Private _col_ValueText As String
    
    Private _col_ValueBinary As System.Data.Linq.Binary
    
    Private _col_ValueDate As System.Nullable(Of Date)
    
    Private _col_RecordNo As Integer
    
    Private _tbl_JournalAttachment As EntityRef(Of tbl_JournalAttachment)
    
    Private _tbl_WsTransferRecieved As EntityRef(Of tbl_WsTransferRecieved)
    
    <Global.System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Performance", "CA1811:AvoidUncalledPrivateCode")>  _
    Public Sub New()
        MyBase.New
        ' Casting Nothing gives each EntityRef structure its default value, which has no loaded or
        ' assigned entity, so HasLoadedOrAssignedValue stays False until a parent is set or
        ' loaded.
        Me._tbl_JournalAttachment = CType(Nothing,EntityRef(Of tbl_JournalAttachment))
        Me._tbl_WsTransferRecieved = CType(Nothing,EntityRef(Of tbl_WsTransferRecieved))
    End Sub
    
    ''' <summary>
    ''' The database generates the identity key, and AutoSync.OnInsert copies the generated value
    ''' back into this property after an insert.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="Int NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            ' The value is assigned only when it actually differs, so setting the same value twice
            ' raises no events and leaves the row unchanged.
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_WsTransferRecievedID", DbType:="Int NOT NULL")>  _
    Public Property col_WsTransferRecievedID() As Integer
        Get
            Return Me._col_WsTransferRecievedID
        End Get
        Set
            If ((Me._col_WsTransferRecievedID = value)  _
                        = false) Then
                ' Once the parent reference has been loaded or assigned, the key can only change
                ' through the tbl_WsTransferRecieved property, so the integer and the referenced
                ' entity cannot disagree.
                If Me._tbl_WsTransferRecieved.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_WsTransferRecievedID = value
                Me.SendPropertyChanged("col_WsTransferRecievedID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_JournalAttachmentID", DbType:="Int NOT NULL")>  _
    Public Property col_JournalAttachmentID() As Integer
        Get
            Return Me._col_JournalAttachmentID
        End Get
        Set
            If ((Me._col_JournalAttachmentID = value)  _
                        = false) Then
                ' Same guard as above: after tbl_JournalAttachment is loaded or assigned, changing
                ' this raw key throws, and the association property must be used instead.
                If Me._tbl_JournalAttachment.HasLoadedOrAssignedValue Then
                    Throw New System.Data.Linq.ForeignKeyReferenceAlreadyHasValueException()
                End If
                Me.SendPropertyChanging
                Me._col_JournalAttachmentID = value
                Me.SendPropertyChanged("col_JournalAttachmentID")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ValueName", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)>  _
    Public Property col_ValueName() As String
        Get
            Return Me._col_ValueName
        End Get
        Set
            ' The shared String.Equals treats two Nothing values as equal and Nothing versus text
            ' as different, so it needs no null check of its own.
            If (String.Equals(Me._col_ValueName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValueName = value
                Me.SendPropertyChanged("col_ValueName")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ValueType", DbType:="Int NOT NULL")>  _
    Public Property col_ValueType() As Integer
        Get
            Return Me._col_ValueType
        End Get
        Set
            If ((Me._col_ValueType = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ValueType = value
                Me.SendPropertyChanged("col_ValueType")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ValueText", DbType:="NVarChar(MAX)")>  _
    Public Property col_ValueText() As String
        Get
            Return Me._col_ValueText
        End Get
        Set
            If (String.Equals(Me._col_ValueText, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValueText = value
                Me.SendPropertyChanged("col_ValueText")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' UpdateCheck.Never keeps this Image column out of the optimistic-concurrency comparison made
    ''' on update or delete.
    ''' </summary>
    <Column(Storage:="_col_ValueBinary", DbType:="Image", UpdateCheck:=UpdateCheck.Never)>  _
    Public Property col_ValueBinary() As System.Data.Linq.Binary
        Get
            Return Me._col_ValueBinary
        End Get
        Set
            If (Object.Equals(Me._col_ValueBinary, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValueBinary = value
                Me.SendPropertyChanged("col_ValueBinary")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_ValueDate", DbType:="DateTime")>  _
    Public Property col_ValueDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ValueDate
        End Get
        Set
            ' Nullable Equals counts two empty dates as equal and an empty date versus a set date
            ' as different.
            If (Me._col_ValueDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValueDate = value
                Me.SendPropertyChanged("col_ValueDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_RecordNo", DbType:="Int NOT NULL")>  _
    Public Property col_RecordNo() As Integer
        Get
            Return Me._col_RecordNo
        End Get
        Set
            If ((Me._col_RecordNo = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_RecordNo = value
                Me.SendPropertyChanged("col_RecordNo")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Foreign-key side of the link to tbl_JournalAttachment: col_JournalAttachmentID here matches
    ''' col_ID on the parent.
    ''' </summary>
    <Association(Name:="tbl_JournalAttachment_tbl_VarReportRecievedData", Storage:="_tbl_JournalAttachment", ThisKey:="col_JournalAttachmentID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_JournalAttachment() As tbl_JournalAttachment
        Get
            Return Me._tbl_JournalAttachment.Entity
        End Get
        Set
            Dim previousValue As tbl_JournalAttachment = Me._tbl_JournalAttachment.Entity
            ' The body also runs when the reference was never loaded or assigned, so assigning
            ' Nothing to a fresh row still marks the reference as assigned.
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_JournalAttachment.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                ' Clearing the reference before removing this row from the old parent's collection
                ' means any handler that sets this property back to Nothing finds it already
                ' Nothing and does nothing.
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_JournalAttachment.Entity = Nothing
                    previousValue.tbl_VarReportRecievedDatas.Remove(Me)
                End If
                Me._tbl_JournalAttachment.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_VarReportRecievedDatas.Add(Me)
                    ' The key field is written directly because the key property setter would
                    ' throw now that the reference is assigned; a parent with col_ID 7 makes
                    ' col_JournalAttachmentID 7.
                    Me._col_JournalAttachmentID = value.col_ID
                Else
                    ' The column is an Int NOT NULL, so clearing the parent stores 0, not a null
                    ' value.
                    Me._col_JournalAttachmentID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_JournalAttachment")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Works exactly like tbl_JournalAttachment, but through col_WsTransferRecievedID.
    ''' </summary>
    <Association(Name:="tbl_WsTransferRecieved_tbl_VarReportRecievedData", Storage:="_tbl_WsTransferRecieved", ThisKey:="col_WsTransferRecievedID", OtherKey:="col_ID", IsForeignKey:=true)>  _
    Public Property tbl_WsTransferRecieved() As tbl_WsTransferRecieved
        Get
            Return Me._tbl_WsTransferRecieved.Entity
        End Get
        Set
            Dim previousValue As tbl_WsTransferRecieved = Me._tbl_WsTransferRecieved.Entity
            If ((Object.Equals(previousValue, value) = false)  _
                        OrElse (Me._tbl_WsTransferRecieved.HasLoadedOrAssignedValue = false)) Then
                Me.SendPropertyChanging
                If (Not (previousValue) Is Nothing) Then
                    Me._tbl_WsTransferRecieved.Entity = Nothing
                    previousValue.tbl_VarReportRecievedDatas.Remove(Me)
                End If
                Me._tbl_WsTransferRecieved.Entity = value
                If (Not (value) Is Nothing) Then
                    value.tbl_VarReportRecievedDatas.Add(Me)
                    ' Copying the parent's col_ID keeps the key in step with the reference, for
                    ' example a parent with col_ID 3 makes col_WsTransferRecievedID 3.
                    Me._col_WsTransferRecievedID = value.col_ID
                Else
                    Me._col_WsTransferRecievedID = CType(Nothing,Integer)
                End If
                Me.SendPropertyChanged("tbl_WsTransferRecieved")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
    
    Protected Overridable Sub SendPropertyChanging()
        ' PropertyChangingEvent is the event's backing delegate; it is Nothing while there are no
        ' subscribers, and the event is then skipped.
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            ' Unlike the changing event, each call builds new arguments carrying the changed
            ' property's name.
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
