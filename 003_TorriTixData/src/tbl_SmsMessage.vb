' Maps one row of dbo.tbl_SmsMessage to a LINQ to SQL entity with no associations, so it is
' queried and saved on its own. Every column property writes its private field and raises
' PropertyChanging, then PropertyChanged, only when the new value differs; that is how a
' DataContext learns the row was edited. Columns mapped NOT NULL use plain Long or Integer, while
' nullable columns use Nullable(Of ...) or String, so Nothing on those properties becomes NULL in
' the database. The key is a database-generated BigInt that is filled in after insert.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports System.Data.Linq
Imports System.Data.Linq.Mapping
<Table(Name:="dbo.tbl_SmsMessage")>  _
Public Class tbl_SmsMessage
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged
    
    ''' <summary>
    ''' One cached empty-name args object serves every instance, since the changing event never
    ''' names a property.
    ''' </summary>
    Private Shared emptyChangingEventArgs As PropertyChangingEventArgs = New PropertyChangingEventArgs(String.Empty)
    
    ''' <summary>
    ''' The type is Long because the key column is BigInt. The field holds 0 until an insert is
    ''' submitted and AutoSync copies the generated value back.
    ''' </summary>
    Private _col_ID As Long
    
    ''' <summary>
    ''' A Nullable with no value maps to NULL in the Int column; a value maps to that integer.
    ''' </summary>
    Private _col_UserID As System.Nullable(Of Integer)
    
    Private _col_ConfirmedReceivedDate As System.Nullable(Of Date)
    
    Private _col_CreatedDate As System.Nullable(Of Date)
    
    Private _col_DeliverToMobileDate As System.Nullable(Of Date)
    
    Private _col_DeliverToServiceDate As System.Nullable(Of Date)
    
    Private _col_FtpTransfer As System.Nullable(Of Integer)
    
    Private _col_LastDeliverToMobileDate As System.Nullable(Of Date)
    
    Private _col_Note As String
    
    ''' <summary>
    ''' This is a plain Integer because the column is NOT NULL, so a new object sends 0 unless it is
    ''' set.
    ''' </summary>
    Private _col_NumberOfSms As Integer
    
    Private _col_Price As System.Nullable(Of Decimal)
    
    Private _col_Receiver As String
    
    Private _col_Reminder As System.Nullable(Of Integer)
    
    Private _col_Sender As String
    
    Private _col_Status As Integer
    
    Private _col_Telephone As System.Nullable(Of Integer)
    
    Private _col_Text As String
    
    Private _col_TimeReservation As System.Nullable(Of Integer)
    
    Private _col_Type As System.Nullable(Of Integer)
    
    ''' <summary>
    ''' There are no collections to build, so the constructor only calls the base. Every field keeps
    ''' its default: 0 for the NOT NULL numbers and Nothing for everything else.
    ''' </summary>
    Public Sub New()
        MyBase.New
    End Sub
    
    ''' <summary>
    ''' Storage lets LINQ to SQL write _col_ID directly when loading or after insert, so this setter
    ''' and its events are skipped in those cases.
    ''' </summary>
    <Column(Storage:="_col_ID", AutoSync:=AutoSync.OnInsert, DbType:="BigInt NOT NULL IDENTITY", IsPrimaryKey:=true, IsDbGenerated:=true)>  _
    Public Property col_ID() As Long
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
    
    <Column(Storage:="_col_UserID", DbType:="Int")>  _
    Public Property col_UserID() As System.Nullable(Of Integer)
        Get
            Return Me._col_UserID
        End Get
        Set
            ' Nullable Equals compares HasValue first and then the value. Nothing to Nothing
            ' counts as equal and raises nothing, while Nothing to 0 counts as a change and raises
            ' both events.
            If (Me._col_UserID.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UserID = value
                Me.SendPropertyChanged("col_UserID")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' This is a SQL datetime column, so a Date outside that type's range fails when the change is
    ''' submitted, not when it is set here. Nothing stores NULL.
    ''' </summary>
    <Column(Storage:="_col_ConfirmedReceivedDate", DbType:="DateTime")>  _
    Public Property col_ConfirmedReceivedDate() As System.Nullable(Of Date)
        Get
            Return Me._col_ConfirmedReceivedDate
        End Get
        Set
            If (Me._col_ConfirmedReceivedDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_ConfirmedReceivedDate = value
                Me.SendPropertyChanged("col_ConfirmedReceivedDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_CreatedDate", DbType:="DateTime")>  _
    Public Property col_CreatedDate() As System.Nullable(Of Date)
        Get
            Return Me._col_CreatedDate
        End Get
        Set
            If (Me._col_CreatedDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_CreatedDate = value
                Me.SendPropertyChanged("col_CreatedDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_DeliverToMobileDate", DbType:="DateTime")>  _
    Public Property col_DeliverToMobileDate() As System.Nullable(Of Date)
        Get
            Return Me._col_DeliverToMobileDate
        End Get
        Set
            If (Me._col_DeliverToMobileDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliverToMobileDate = value
                Me.SendPropertyChanged("col_DeliverToMobileDate")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_DeliverToServiceDate", DbType:="DateTime")>  _
    Public Property col_DeliverToServiceDate() As System.Nullable(Of Date)
        Get
            Return Me._col_DeliverToServiceDate
        End Get
        Set
            If (Me._col_DeliverToServiceDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_DeliverToServiceDate = value
                Me.SendPropertyChanged("col_DeliverToServiceDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Same nullable Int pattern: an unset value stays Nothing and is stored as NULL.
    ''' </summary>
    <Column(Storage:="_col_FtpTransfer", DbType:="Int")>  _
    Public Property col_FtpTransfer() As System.Nullable(Of Integer)
        Get
            Return Me._col_FtpTransfer
        End Get
        Set
            If (Me._col_FtpTransfer.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_FtpTransfer = value
                Me.SendPropertyChanged("col_FtpTransfer")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_LastDeliverToMobileDate", DbType:="DateTime")>  _
    Public Property col_LastDeliverToMobileDate() As System.Nullable(Of Date)
        Get
            Return Me._col_LastDeliverToMobileDate
        End Get
        Set
            If (Me._col_LastDeliverToMobileDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_LastDeliverToMobileDate = value
                Me.SendPropertyChanged("col_LastDeliverToMobileDate")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The column is nullable, so Nothing writes NULL. The 500-character limit is set only in the
    ''' mapping and is not checked by the setter.
    ''' </summary>
    <Column(Storage:="_col_Note", DbType:="NVarChar(500)")>  _
    Public Property col_Note() As String
        Get
            Return Me._col_Note
        End Get
        Set
            ' String.Equals counts Nothing and Nothing as equal but Nothing and "" as different.
            ' Setting "" over Nothing therefore raises both events.
            If (String.Equals(Me._col_Note, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Note = value
                Me.SendPropertyChanged("col_Note")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_NumberOfSms", DbType:="Int NOT NULL")>  _
    Public Property col_NumberOfSms() As Integer
        Get
            Return Me._col_NumberOfSms
        End Get
        Set
            If ((Me._col_NumberOfSms = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_NumberOfSms = value
                Me.SendPropertyChanged("col_NumberOfSms")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The Money column maps to Decimal. SQL money keeps four decimal places, so a value with more
    ''' places comes back rounded after a save and reload.
    ''' </summary>
    <Column(Storage:="_col_Price", DbType:="Money")>  _
    Public Property col_Price() As System.Nullable(Of Decimal)
        Get
            Return Me._col_Price
        End Get
        Set
            If (Me._col_Price.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Price = value
                Me.SendPropertyChanged("col_Price")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The NVarChar(15) length is checked only by the database on submit; the setter takes any
    ''' string, including Nothing.
    ''' </summary>
    <Column(Storage:="_col_Receiver", DbType:="NVarChar(15)")>  _
    Public Property col_Receiver() As String
        Get
            Return Me._col_Receiver
        End Get
        Set
            If (String.Equals(Me._col_Receiver, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Receiver = value
                Me.SendPropertyChanged("col_Receiver")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Reminder", DbType:="Int")>  _
    Public Property col_Reminder() As System.Nullable(Of Integer)
        Get
            Return Me._col_Reminder
        End Get
        Set
            If (Me._col_Reminder.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Reminder = value
                Me.SendPropertyChanged("col_Reminder")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' Like col_Receiver, the 15-character limit lives only in the mapping.
    ''' </summary>
    <Column(Storage:="_col_Sender", DbType:="NVarChar(15)")>  _
    Public Property col_Sender() As String
        Get
            Return Me._col_Sender
        End Get
        Set
            If (String.Equals(Me._col_Sender, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Sender = value
                Me.SendPropertyChanged("col_Sender")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' A NOT NULL Integer; a new object sends 0 unless assigned.
    ''' </summary>
    <Column(Storage:="_col_Status", DbType:="Int NOT NULL")>  _
    Public Property col_Status() As Integer
        Get
            Return Me._col_Status
        End Get
        Set
            If ((Me._col_Status = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_Status = value
                Me.SendPropertyChanged("col_Status")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_Telephone", DbType:="Int")>  _
    Public Property col_Telephone() As System.Nullable(Of Integer)
        Get
            Return Me._col_Telephone
        End Get
        Set
            If (Me._col_Telephone.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Telephone = value
                Me.SendPropertyChanged("col_Telephone")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The 804-character limit is declared only in the mapping, so an over-long value reaches the
    ''' database on submit.
    ''' </summary>
    <Column(Storage:="_col_Text", DbType:="NVarChar(804)")>  _
    Public Property col_Text() As String
        Get
            Return Me._col_Text
        End Get
        Set
            If (String.Equals(Me._col_Text, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Text = value
                Me.SendPropertyChanged("col_Text")
            End If
        End Set
    End Property
    
    <Column(Storage:="_col_TimeReservation", DbType:="Int")>  _
    Public Property col_TimeReservation() As System.Nullable(Of Integer)
        Get
            Return Me._col_TimeReservation
        End Get
        Set
            If (Me._col_TimeReservation.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_TimeReservation = value
                Me.SendPropertyChanged("col_TimeReservation")
            End If
        End Set
    End Property
    
    ''' <summary>
    ''' The last nullable Int column follows the same Equals-then-notify rule as the others.
    ''' </summary>
    <Column(Storage:="_col_Type", DbType:="Int")>  _
    Public Property col_Type() As System.Nullable(Of Integer)
        Get
            Return Me._col_Type
        End Get
        Set
            If (Me._col_Type.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_Type = value
                Me.SendPropertyChanged("col_Type")
            End If
        End Set
    End Property
    
    Public Event PropertyChanging As PropertyChangingEventHandler Implements INotifyPropertyChanging.PropertyChanging
    
    Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged
    
    ''' <summary>
    ''' This is Overridable, so a derived class can change how the changing notification is raised.
    ''' Every setter calls it before writing its field.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanging()
        If (Not (Me.PropertyChangingEvent) Is Nothing) Then
            RaiseEvent PropertyChanging(Me, emptyChangingEventArgs)
        End If
    End Sub
    
    ''' <summary>
    ''' A new args object is built on each call, carrying the property name that each setter passes
    ''' as a string literal. Renaming a property without updating its literal would report the old
    ''' name.
    ''' </summary>
    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If (Not (Me.PropertyChangedEvent) Is Nothing) Then
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(propertyName))
        End If
    End Sub
End Class
