' Reads rows of dbo.vie_AnimalSpeciesNormalizedWithNulls into objects through LINQ to SQL
' attributes. Each property is backed by a private field named in its Storage argument, and
' setters store only differing values. The class declares no key column, so its objects serve
' queries only.
Imports System
Imports System.Data
Imports System.Data.Linq
Imports System.Data.Linq.Mapping


<Table(Name:="dbo.vie_AnimalSpeciesNormalizedWithNulls")> _
Public Class vie_AnimalSpeciesNormalizedWithNull

       Private _col_refID As Integer

       Private _col_LanguageCode As String

       Private _col_Species As String

       Public Sub New()
           MyBase.New()
       End Sub

       <Column(Storage:="_col_refID", DbType:="Int NOT NULL")> _
       Public Property col_refID() As Integer
           Get
               Return Me._col_refID
           End Get
           Set(value As Integer)
               ' A plain integer comparison, so assigning the current number again leaves the
               ' field as it is.
               If ((Me._col_refID = value)  _
                           = false) Then
                   Me._col_refID = value
               End If
           End Set
       End Property

       ''' <summary>
       ''' The column is declared NOT NULL and is five characters wide, and the setter enforces
       ''' neither rule.
       ''' </summary>
       <Column(Storage:="_col_LanguageCode", DbType:="NVarChar(5) NOT NULL", CanBeNull:=false)> _
       Public Property col_LanguageCode() As String
           Get
               Return Me._col_LanguageCode
           End Get
           Set(value As String)
               If (String.Equals(Me._col_LanguageCode, value) = false) Then
                   Me._col_LanguageCode = value
               End If
           End Set
       End Property

       <Column(Storage:="_col_Species", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
       Public Property col_Species() As String
           Get
               Return Me._col_Species
           End Get
           Set(value As String)
               If (String.Equals(Me._col_Species, value) = false) Then
                   Me._col_Species = value
               End If
           End Set
       End Property
End Class
