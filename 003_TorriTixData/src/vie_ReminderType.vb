' Maps rows of the view dbo.vie_ReminderType to objects through LINQ to SQL, with an identity
' integer and a required name. Setters store only changed values.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_ReminderType")> _
Public Class vie_ReminderType

       Private _col_ID As Integer

       Private _col_Name As String

       Public Sub New()
           MyBase.New()
       End Sub

       ''' <summary>
       ''' Marked IsDbGenerated with AutoSync.Always, so LINQ to SQL treats this value as produced
       ''' by the database identity column and reloads it after any insert or update it performs,
       ''' not taking it from the setter.
       ''' </summary>
       <Column(Storage:="_col_ID", AutoSync:=AutoSync.Always, DbType:="Int NOT NULL IDENTITY", IsDbGenerated:=true)> _
       Public Property col_ID() As Integer
           Get
               Return Me._col_ID
           End Get
           Set(value As Integer)
               If ((Me._col_ID = value)  _
                           = false) Then
                   Me._col_ID = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Name", DbType:="NVarChar(100) NOT NULL", CanBeNull:=false)> _
       Public Property col_Name() As String
           Get
               Return Me._col_Name
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Name, value) = false) Then
                   Me._col_Name = value
               End If
           End Set
       End Property
End Class
