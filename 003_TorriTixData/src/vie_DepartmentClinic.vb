' Maps rows of dbo.vie_DepartmentClinic to objects through LINQ to SQL, with two required texts
' and a required integer, each stored in the field named by its Column attribute. Setters assign
' only on change, and no key column is declared, so the objects are read-only to LINQ to SQL.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_DepartmentClinic")> _
Public Class vie_DepartmentClinic

       Private _col_Name As String

       Private _col_ID As Integer

       Private _col_Department As String

       Public Sub New()
           MyBase.New()
       End Sub

       ''' <summary>
       ''' The attribute sets no Name, so the column name comes from the property name, and renaming
       ''' the property changes which column is read.
       ''' </summary>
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

       <Column(Storage:="_col_ID", DbType:="Int NOT NULL")> _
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

       <Column(Storage:="_col_Department", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
       Public Property col_Department() As String
           Get
               Return Me._col_Department
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Department, value) = false) Then
                   Me._col_Department = value
               End If
           End Set
       End Property
End Class
