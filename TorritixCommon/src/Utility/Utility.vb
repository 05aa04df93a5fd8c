Imports System.Globalization
Imports System.IO
Imports System.Runtime.CompilerServices
Imports System.Text
Imports System.Xml

Namespace Torritix.Utility

    Public Module StringExtensions

        ''' <summary>Each word starts with a capital letter, the rest in small letters ("ANNA-LENA SVENSSON" -> "Anna-Lena Svensson").</summary>
        <Extension()>
        Public Function Proper(pText As String) As String
            If String.IsNullOrEmpty(pText) Then Return pText
            Dim sb As New StringBuilder(pText.Length)
            Dim startOfWord = True
            For Each c In pText
                If Char.IsLetter(c) Then
                    sb.Append(If(startOfWord, Char.ToUpper(c), Char.ToLower(c)))
                    startOfWord = False
                Else
                    sb.Append(c)
                    startOfWord = Char.IsWhiteSpace(c) OrElse c = "-"c OrElse c = "."c OrElse c = "("c
                End If
            Next
            Return sb.ToString()
        End Function

        ''' <summary>The text, or "" for Nothing.</summary>
        <Extension()>
        Public Function EmptyIfNothing(pText As String) As String
            Return If(pText, String.Empty)
        End Function

        ''' <summary>The first letter in capitals, the rest unchanged.</summary>
        <Extension()>
        Public Function Capitalize(pText As String) As String
            If String.IsNullOrEmpty(pText) Then Return pText
            Return Char.ToUpper(pText(0)) & pText.Substring(1)
        End Function

    End Module

    Public Module DateExtensions

        ''' <summary>The date (a Date or DateTimeOffset) in the short date form of the given enterprise country code.</summary>
        <Extension()>
        Public Function ToShortDateUsingCountryFormat(Of T As IFormattable)(pDate As T, pCountryCode As String) As String
            Return pDate.ToString(CountryCultureInfo.GetCurrentCultureInfo(pCountryCode).DateTimeFormat.ShortDatePattern, CultureInfo.InvariantCulture)
        End Function

    End Module

    ''' <summary>Reads objects from the XML the database keeps them in.</summary>
    Public NotInheritable Class Serialization

        Private Sub New()
        End Sub

        Public Shared Function Deserialize(Of T)(pXml As XElement) As T
            If pXml Is Nothing Then Return Nothing
            Dim serializer As New System.Xml.Serialization.XmlSerializer(GetType(T))
            Using reader = pXml.CreateReader()
                Return CType(serializer.Deserialize(reader), T)
            End Using
        End Function

    End Class

    ''' <summary>Reminder states as shown in short form.</summary>
    Public NotInheritable Class EnumsBLL
        Private Sub New()
        End Sub
        Public Enum ReminderStateShortEnum
            vyřízeno = 1
            nevalidní = 2
        End Enum
    End Class

    ''' <summary>Checks Swedish personal identity numbers (personnummer).</summary>
    Public NotInheritable Class SSNValidation

        Private Sub New()
        End Sub

        ''' <summary>True for a valid number (YYMMDD-NNNN or YYYYMMDDNNNN, Luhn check digit); a FormatException says what is wrong.</summary>
        Public Shared Function IsValidPID(pPID As String) As Boolean
            Dim digits = New String((If(pPID, String.Empty)).Where(Function(c) Char.IsDigit(c)).ToArray())
            If digits.Length = 12 Then digits = digits.Substring(2)
            If digits.Length <> 10 Then Throw New FormatException(Torritix.Common.Resources.ErrorsRes.PersonalNumberInCorrect)
            Dim month = Integer.Parse(digits.Substring(2, 2))
            Dim day = Integer.Parse(digits.Substring(4, 2))
            If day > 60 Then day -= 60
            If month < 1 OrElse month > 12 OrElse day < 1 OrElse day > 31 Then Throw New FormatException(Torritix.Common.Resources.ErrorsRes.PersonalNumberInCorrect)
            Dim sum = 0
            For i = 0 To 9
                Dim d = AscW(digits(i)) - 48
                If i Mod 2 = 0 Then d *= 2
                sum += d \ 10 + d Mod 10
            Next
            If sum Mod 10 <> 0 Then Throw New FormatException(Torritix.Common.Resources.ErrorsRes.PersonalNumberInCorrect)
            Return True
        End Function

    End Class

    ''' <summary>Reads and writes the small XML lists the database keeps in text columns (e.g. &lt;Animals&gt;&lt;Animal AnimalID="1"/&gt;&lt;/Animals&gt;).</summary>
    Public NotInheritable Class XmlHelper

        Private Shared ReadOnly m_Instance As New XmlHelper

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Instance As XmlHelper
            Get
                Return m_Instance
            End Get
        End Property

        ''' <summary>The integer values of the attribute on every element of that name.</summary>
        Public Function XMLDeserializeToList(pXml As String, pElementName As String, pAttributeName As String) As List(Of Integer)
            Dim result As New List(Of Integer)
            If String.IsNullOrEmpty(pXml) Then Return result
            Dim doc As New XmlDocument With {.XmlResolver = Nothing}
            doc.LoadXml(pXml)
            For Each node As XmlNode In doc.GetElementsByTagName(pElementName)
                Dim att = node.Attributes(pAttributeName)
                If att IsNot Nothing Then result.Add(Integer.Parse(att.Value, CultureInfo.InvariantCulture))
            Next
            Return result
        End Function

        Public Function AnimalXMLSerialize(pAnimalIds As IEnumerable(Of Integer)) As String
            Dim sb As New StringBuilder("<Animals>")
            For Each id In pAnimalIds
                sb.Append("<Animal AnimalID=""").Append(id.ToString(CultureInfo.InvariantCulture)).Append("""/>")
            Next
            Return sb.Append("</Animals>").ToString()
        End Function

    End Class

    ''' <summary>Writes how long data-layer work took to PerformanceLog.txt beside the error log.</summary>
    Public NotInheritable Class Logger

        Private Sub New()
        End Sub

        Private Shared ReadOnly SyncRoot As New Object

        Public Shared ReadOnly Property PerformanceLogPath As String
            Get
                Return Path.Combine(Path.GetDirectoryName(Torritix.Logging.Error.ErrorLogPath), "PerformanceLog.txt")
            End Get
        End Property

        Public Shared Sub LogPerformance(pElapsedMilliseconds As Integer, pCallerName As String)
            Write(String.Format(CultureInfo.InvariantCulture, "{0:yyyy-MM-dd HH:mm:ss.fff}  {1,8} ms  {2}", DateTime.Now, pElapsedMilliseconds, pCallerName))
        End Sub

        Friend Shared Sub Write(pText As String)
            Try
                SyncLock SyncRoot
                    Directory.CreateDirectory(Path.GetDirectoryName(PerformanceLogPath))
                    File.AppendAllText(PerformanceLogPath, pText & Environment.NewLine)
                End SyncLock
            Catch ex As IOException
            Catch ex As UnauthorizedAccessException
            End Try
        End Sub

    End Class

    ''' <summary>A DataContext log: collects the SQL written to it; Log writes what it collected to the performance log.</summary>
    Public Class OutputLogger
        Inherits StringWriter

        Public Sub Log()
            Dim text = Me.ToString()
            If text.Length = 0 Then Return
            Logger.Write(text)
            GetStringBuilder().Clear()
        End Sub

    End Class

End Namespace

Namespace Torritix.Common

    Public NotInheritable Class MemberInfo

        Private Sub New()
        End Sub

        ''' <summary>The name of the property the lambda reads (Function(c As T) c.Name gives "Name").</summary>
        Public Shared Function GetPropertyName(Of T, TResult)(pExpression As System.Linq.Expressions.Expression(Of Func(Of T, TResult))) As String
            Dim body = pExpression.Body
            If TypeOf body Is System.Linq.Expressions.UnaryExpression Then body = DirectCast(body, System.Linq.Expressions.UnaryExpression).Operand
            Dim member = TryCast(body, System.Linq.Expressions.MemberExpression)
            If member Is Nothing Then Throw New ArgumentException("The expression does not read a property.", NameOf(pExpression))
            Return member.Member.Name
        End Function

        ''' <summary>The same, with the delegate type given (GetPropertyName(Of Func(Of T, TResult))(Function(x) x.Name)).</summary>
        Public Shared Function GetPropertyName(Of TDelegate)(pExpression As System.Linq.Expressions.Expression(Of TDelegate)) As String
            Dim body = pExpression.Body
            If TypeOf body Is System.Linq.Expressions.UnaryExpression Then body = DirectCast(body, System.Linq.Expressions.UnaryExpression).Operand
            Dim member = TryCast(body, System.Linq.Expressions.MemberExpression)
            If member Is Nothing Then Throw New ArgumentException("The expression does not read a property.", NameOf(pExpression))
            Return member.Member.Name
        End Function

    End Class

    Public Module StdLib

        ''' <summary>True when an editor's value holds something: not Nothing, not DBNull, not blank text, not a zero or negative id.</summary>
        Public Function IsEditValueValid(pValue As Object) As Boolean
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return False
            If TypeOf pValue Is String Then Return DirectCast(pValue, String).Trim.Length > 0
            If TypeOf pValue Is Integer OrElse TypeOf pValue Is Long OrElse TypeOf pValue Is Short Then Return CLng(pValue) > 0
            Return True
        End Function

        ''' <summary>The value as text; Nothing and DBNull give "".</summary>
        Public Function pvCStr(pValue As Object, Optional pDefault As String = "") As String
            If pValue Is Nothing OrElse IsDBNull(pValue) Then Return pDefault
            Return CStr(pValue)
        End Function

        Public Function FirstCharToUpperCase(pText As String) As String
            If String.IsNullOrEmpty(pText) Then Return pText
            Return Char.ToUpper(pText(0)) & pText.Substring(1)
        End Function

        Public Function GetComputerName() As String
            Return Environment.MachineName
        End Function

    End Module

    Public NotInheritable Class NumberHelper

        Private Sub New()
        End Sub

        ''' <summary>The birth date in a Swedish personal number (YYMMDD-NNNN, YYMMDD+NNNN for 100 years or older, or YYYYMMDDNNNN; day + 60 for co-ordination numbers).</summary>
        Public Shared Function GetDateOfBirthFromSwedishPID(pPID As String) As Date
            Dim text = If(pPID, String.Empty).Trim
            Dim digits = New String(text.Where(Function(c) Char.IsDigit(c)).ToArray())
            Dim year, month, day As Integer
            If digits.Length = 12 Then
                year = Integer.Parse(digits.Substring(0, 4))
                month = Integer.Parse(digits.Substring(4, 2))
                day = Integer.Parse(digits.Substring(6, 2))
            ElseIf digits.Length = 10 Then
                Dim yy = Integer.Parse(digits.Substring(0, 2))
                month = Integer.Parse(digits.Substring(2, 2))
                day = Integer.Parse(digits.Substring(4, 2))
                year = (DateTime.Today.Year \ 100) * 100 + yy
                If year > DateTime.Today.Year Then year -= 100
                If text.Contains("+") Then year -= 100
            Else
                Throw New FormatException(Torritix.Common.Resources.ErrorsRes.PersonalNumberInCorrect)
            End If
            If day > 60 Then day -= 60
            Return New Date(year, month, day)
        End Function

        ''' <summary>A phone number as it is compared: without spaces, dashes and the +47, +46 and +45 country prefixes.</summary>
        Public Shared Function WildCardPhoneNo(pPhoneNo As String) As String
            If pPhoneNo Is Nothing Then Return String.Empty
            Dim s = pPhoneNo.Replace(" ", "").Replace("-", "")
            For Each prefix In New String() {"+47", "+46", "+45"}
                If s.StartsWith(prefix) Then s = s.Substring(prefix.Length)
            Next
            Return s
        End Function

    End Class

    Public NotInheritable Class StringHelper

        Private Sub New()
        End Sub

        ''' <summary>A date of which parts may be unknown, as dd.MM.yyyy with "?" for each unknown digit.</summary>
        Public Shared Function FormatDateString(pDay As Integer?, pMonth As Integer?, pYear As Integer?) As String
            Dim d = If(pDay.HasValue, pDay.Value.ToString("00"), "??")
            Dim m = If(pMonth.HasValue, pMonth.Value.ToString("00"), "??")
            Dim y = If(pYear.HasValue, pYear.Value.ToString("0000"), "????")
            Return d & "." & m & "." & y
        End Function

        Public Shared Function EndsWith(pText As String, pEnd As String) As Boolean
            If pText Is Nothing OrElse pEnd Is Nothing Then Return False
            Return pText.EndsWith(pEnd, StringComparison.Ordinal)
        End Function

    End Class

    ''' <summary>Enum values with their texts (a StringsRes entry named TypeName_Member where one exists, else the member name).</summary>
    Public NotInheritable Class ResourceEnumConverter

        Private Sub New()
        End Sub

        Public Shared Function GetEnumValues(pEnumType As Type) As IEnumerable(Of KeyValuePair(Of Integer, String))
            Return [Enum].GetValues(pEnumType).Cast(Of Object)().Select(
                Function(v) New KeyValuePair(Of Integer, String)(Convert.ToInt32(v),
                    If(Torritix.Common.Resources.StringsRes.GetString(pEnumType.Name & "_" & [Enum].GetName(pEnumType, v)), [Enum].GetName(pEnumType, v).Replace("_", " ")))).ToList()
        End Function

    End Class

End Namespace
