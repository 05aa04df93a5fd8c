' Maps each row of the Reports.SMS_Nummer table for LINQ to SQL to two required text columns, a
' customer's full name and an SMS number. The setters raise no change events and only store a
' value that differs from the current one.
Imports System.Data.Linq.Mapping

<Table(Name:="Reports.SMS_Nummer")> _
Partial Public Class SMS_Nummer
	Private _Kunde_Fullt_navn As String

	Private _SMS_Nummer As String

	Public Sub New()
		MyBase.New()
	End Sub

	<Column(Name:="[Kunde Fullt navn]", Storage:="_Kunde_Fullt_navn", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property Kunde_Fullt_navn() As String
		Get
			Return Me._Kunde_Fullt_navn
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._Kunde_Fullt_navn, value) = False) Then
				Me._Kunde_Fullt_navn = value
			End If
		End Set
	End Property

	''' <summary>
	''' The [SMS Nummer] column is exposed under the property name wg, so queries and callers must
	''' use wg.
	''' </summary>
	<Column(Name:="[SMS Nummer]", Storage:="_SMS_Nummer", DbType:="NVarChar(100) NOT NULL", CanBeNull:=False)> _
	Public Property wg() As String
		Get
			Return Me._SMS_Nummer
		End Get
		Set(ByVal value As String)
			If (String.Equals(Me._SMS_Nummer, value) = False) Then
				Me._SMS_Nummer = value
			End If
		End Set
	End Property

End Class
