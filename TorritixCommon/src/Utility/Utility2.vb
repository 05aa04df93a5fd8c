Imports System.ComponentModel
Imports System.Globalization
Imports System.Runtime.CompilerServices
Imports System.Windows.Forms

Namespace Torritix.Utility

    ''' <summary>The culture belonging to a country code of the enterprise settings.</summary>
    Public NotInheritable Class CountryCultureInfo

        Private Sub New()
        End Sub

        Private Shared ReadOnly CultureOfCountry As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase) From {
            {"se", "sv-SE"}, {"dk", "da-DK"}, {"no", "nb-NO"}, {"fi", "fi-FI"}, {"de", "de-DE"}, {"at", "de-AT"}, {"nl", "nl-NL"},
            {"gb", "en-GB"}, {"uk", "en-GB"}, {"us", "en-US"}, {"ru", "ru-RU"}, {"cz", "cs-CZ"}, {"es", "es-ES"}, {"it", "it-IT"}, {"hr", "hr-HR"}}

        ''' <summary>The culture of the country (sv-SE for "se"...); the invariant culture for an unknown code.</summary>
        Public Shared Function GetCurrentCultureInfo(pCountryCode As String) As CultureInfo
            Dim name As String = Nothing
            If pCountryCode IsNot Nothing AndAlso CultureOfCountry.TryGetValue(pCountryCode.Trim, name) Then Return CultureInfo.GetCultureInfo(name)
            Return CultureInfo.InvariantCulture
        End Function

    End Class

    ''' <summary>Base of the view models: the id of the record shown.</summary>
    Public MustInherit Class ViewModel
        Implements INotifyPropertyChanged

        Private m_ID As Integer

        Public Property ID As Integer
            Get
                Return m_ID
            End Get
            Set(value As Integer)
                If m_ID <> value Then
                    m_ID = value
                    OnPropertyChanged(NameOf(ID))
                End If
            End Set
        End Property

        Public Event PropertyChanged As PropertyChangedEventHandler Implements INotifyPropertyChanged.PropertyChanged

        Protected Sub OnPropertyChanged(pPropertyName As String)
            RaiseEvent PropertyChanged(Me, New PropertyChangedEventArgs(pPropertyName))
        End Sub

    End Class

    ''' <summary>The texts of one record that a free-text search looks in (blank texts are left out).</summary>
    Public Class ValueList
        Inherits List(Of String)

        Public Shadows Sub Add(pValue As String)
            If Not String.IsNullOrWhiteSpace(pValue) Then MyBase.Add(pValue)
        End Sub

    End Class

    ''' <summary>
    ''' A free-text search: the text is split into words, and a record matches when every word is found in one of its values
    ''' (ignoring case). A word equal to a value scores 3, the start of a value 2, elsewhere in a value 1.
    ''' The words found stay marked until ClearMatched, so a record and its children can be matched together (CloneQuery).
    ''' </summary>
    Public Class SearchQuery

        Public Class MatchResult
            Public Property Score As Integer
            Public Property MatchedTerms As Integer
        End Class

        Private ReadOnly m_Terms As String()
        Private ReadOnly m_Matched As Boolean()

        Public Sub New(pText As String)
            m_Terms = If(pText, String.Empty).Split(New Char() {" "c, ControlChars.Tab, ","c}, StringSplitOptions.RemoveEmptyEntries).Select(Function(t) t.ToLowerInvariant()).ToArray()
            m_Matched = New Boolean(m_Terms.Length - 1) {}
        End Sub

        Private Sub New(pTerms As String(), pMatched As Boolean())
            m_Terms = pTerms
            m_Matched = CType(pMatched.Clone(), Boolean())
        End Sub

        Public Sub ClearMatched()
            Array.Clear(m_Matched, 0, m_Matched.Length)
        End Sub

        ''' <summary>True when every word has been found (an empty search matches everything).</summary>
        Public Function AllMatched() As Boolean
            Return m_Matched.All(Function(m) m)
        End Function

        Public Function CloneQuery() As SearchQuery
            Return New SearchQuery(m_Terms, m_Matched)
        End Function

        ''' <summary>Looks for the words not yet found in the values; returns the score of this call.</summary>
        Public Function Matches(pValues As IEnumerable(Of String)) As MatchResult
            Dim result As New MatchResult
            If pValues Is Nothing Then Return result
            Dim values = pValues.Where(Function(v) v IsNot Nothing).Select(Function(v) v.ToLowerInvariant()).ToList()
            For i = 0 To m_Terms.Length - 1
                If m_Matched(i) Then Continue For
                Dim best = 0
                For Each v In values
                    If v = m_Terms(i) Then
                        best = 3
                        Exit For
                    ElseIf v.StartsWith(m_Terms(i), StringComparison.Ordinal) Then
                        best = Math.Max(best, 2)
                    ElseIf v.Contains(m_Terms(i)) Then
                        best = Math.Max(best, 1)
                    End If
                Next
                If best > 0 Then
                    m_Matched(i) = True
                    result.Score += best
                    result.MatchedTerms += 1
                End If
            Next
            Return result
        End Function

    End Class

    Public Enum RepositoryEventType
        Save = 0
        Delete = 1
    End Enum

    ''' <summary>What a repository did to which model.</summary>
    Public Class RepositoryEvent
        Inherits EventArgs
        Public Property Model As Object
        Public Property Action As RepositoryEventType
    End Class

    ''' <summary>A repository of root records shown in a list form.</summary>
    Public Interface IRootRepository(Of T)
        Function FindAll() As List(Of T)
        Sub Save(pEntity As T)
        Sub Delete(pEntity As T)
        Event ChangeNotification(sender As Object, pEvent As RepositoryEvent)
    End Interface

    ''' <summary>Measures how long a block takes (Using New PerformanceCounter("name")); written to the performance log when the clinic setting LogPerfomanceInfo is on.</summary>
    Public Class PerformanceCounter
        Implements IDisposable

        Private ReadOnly m_Name As String
        Private ReadOnly m_Watch As Stopwatch = Stopwatch.StartNew()
        Private m_Disposed As Boolean

        Public Sub New(pName As String)
            m_Name = pName
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            If m_Disposed Then Return
            m_Disposed = True
            m_Watch.Stop()
            If Torritix.AppConfig.Settings.Clinic.LogPerfomanceInfo Then Logger.LogPerformance(CInt(m_Watch.ElapsedMilliseconds), m_Name)
        End Sub

    End Class

    ''' <summary>Drawing of forms and controls.</summary>
    Public Module FormExtensions

        Private ReadOnly SuspendCount As New Dictionary(Of Control, Integer)

        ''' <summary>When on, controls are laid out only once after a batch of changes (SuspendDrawing ... ResumeDrawing).</summary>
        Public Property FlickerFreeIsActivated As Boolean

        <Extension()>
        Public Sub SuspendDrawing(pControl As Control)
            If pControl Is Nothing OrElse Not FlickerFreeIsActivated Then Return
            SyncLock SuspendCount
                Dim n As Integer
                SuspendCount.TryGetValue(pControl, n)
                SuspendCount(pControl) = n + 1
            End SyncLock
            pControl.SuspendLayout()
        End Sub

        <Extension()>
        Public Sub ResumeDrawing(pControl As Control)
            If pControl Is Nothing Then Return
            Dim n As Integer
            SyncLock SuspendCount
                If Not SuspendCount.TryGetValue(pControl, n) Then Return
                If n <= 1 Then SuspendCount.Remove(pControl) Else SuspendCount(pControl) = n - 1
            End SyncLock
            pControl.ResumeLayout(True)
            If n <= 1 AndAlso Not pControl.IsDisposed Then pControl.Invalidate(True)
        End Sub

        ''' <summary>Keeps an MDI child no larger than its parent's client area.</summary>
        <Extension()>
        Public Sub SetMaxSizeInMdiParent(pForm As Form)
            If pForm Is Nothing OrElse pForm.MdiParent Is Nothing Then Return
            Dim client = pForm.MdiParent.ClientSize
            pForm.MaximumSize = New Drawing.Size(client.Width, client.Height)
        End Sub

    End Module

    Public NotInheritable Class WindowState
        Private Sub New()
        End Sub
        ''' <summary>True when one of the program's forms is the active window.</summary>
        Public Shared Function ApplicationIsActivated() As Boolean
            Return Form.ActiveForm IsNot Nothing
        End Function
    End Class

    ''' <summary>Short message boxes with the program's name as caption.</summary>
    Public NotInheritable Class Dialogs
        Private Sub New()
        End Sub
        Public Shared Sub ShowInfo(pMessage As String)
            MessageBox.Show(pMessage, Torritix.Common.Bll.LanguageLib.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub
        Public Shared Function ShowConfirm(pMessage As String) As Boolean
            Return MessageBox.Show(pMessage, Torritix.Common.Bll.LanguageLib.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        End Function
    End Class

    ''' <summary>Parts of a SQL Server connection string.</summary>
    Public NotInheritable Class CurrentConnectionStringHelper
        Private Sub New()
        End Sub
        Public Shared Function ExtractServerFromConnectionString(pConnectionString As String) As String
            Return New Data.SqlClient.SqlConnectionStringBuilder(pConnectionString).DataSource
        End Function
        Public Shared Function ExtractDatabaseFromConnectionString(pConnectionString As String) As String
            Return New Data.SqlClient.SqlConnectionStringBuilder(pConnectionString).InitialCatalog
        End Function
    End Class

End Namespace

Namespace Torritix.Utility

    ''' <summary>A menu group of the main window's ribbon: Name identifies it in the access rights, Text is its caption.</summary>
    Public Class MenuItem
        Public Sub New(pName As String, pText As String)
            Name = pName
            Text = pText
        End Sub
        Public ReadOnly Property Name As String
        Public ReadOnly Property Text As String
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

    ''' <summary>The menu of the main window.</summary>
    Public NotInheritable Class MenuProvider

        Private Sub New()
        End Sub

        ''' <summary>The groups of every page of the main window's ribbon ("page - group"); empty while the main window is not open.</summary>
        Public Shared Function GetMenuGroupsInMainMenu() As List(Of MenuItem)
            Dim result As New List(Of MenuItem)
            Dim main = Torritix.Interop.Interfaces.Main
            If main Is Nothing OrElse main.RibbonMain Is Nothing Then Return result
            For Each page As DevExpress.XtraBars.Ribbon.RibbonPage In main.RibbonMain.Pages
                For Each group As DevExpress.XtraBars.Ribbon.RibbonPageGroup In page.Groups
                    If Not String.IsNullOrEmpty(group.Name) Then result.Add(New MenuItem(group.Name, page.Text & " - " & group.Text))
                Next
            Next
            Return result
        End Function

    End Class

End Namespace

Namespace Torritix.Utility

    ''' <summary>An editor's value in the type a model wants; an empty value (Nothing, DBNull, blank text) gives the default.</summary>
    Public Module EditorExtensions

        Private Function IsEmpty(pValue As Object) As Boolean
            Return pValue Is Nothing OrElse IsDBNull(pValue) OrElse (TypeOf pValue Is String AndAlso String.IsNullOrWhiteSpace(CStr(pValue)))
        End Function

        <Extension()>
        Public Function AsString(pEdit As DevExpress.XtraEditors.BaseEdit, pDefault As String) As String
            Dim v = pEdit.EditValue
            Return If(IsEmpty(v), pDefault, Convert.ToString(v, CultureInfo.CurrentCulture))
        End Function

        <Extension()>
        Public Function AsInteger(pEdit As DevExpress.XtraEditors.BaseEdit, pDefault As Integer) As Integer
            Dim v = pEdit.EditValue
            If IsEmpty(v) Then Return pDefault
            If TypeOf v Is Boolean Then Return If(CBool(v), 1, 0)
            Return Convert.ToInt32(v, CultureInfo.CurrentCulture)
        End Function

        <Extension()>
        Public Function AsNullableInteger(pEdit As DevExpress.XtraEditors.BaseEdit) As Integer?
            Dim v = pEdit.EditValue
            If IsEmpty(v) Then Return Nothing
            Return Convert.ToInt32(v, CultureInfo.CurrentCulture)
        End Function

        <Extension()>
        Public Function AsNullableDate(pEdit As DevExpress.XtraEditors.BaseEdit) As Date?
            Dim v = pEdit.EditValue
            If IsEmpty(v) Then Return Nothing
            Return Convert.ToDateTime(v, CultureInfo.CurrentCulture)
        End Function

    End Module

End Namespace

Namespace Torritix.Common.Bll.ControlExt

    ''' <summary>A message box that closes itself after a time (milliseconds).</summary>
    Public NotInheritable Class AutoClosingMessageBox
        Private Sub New()
        End Sub
        Public Shared Sub Show(pText As String, pCaption As String, pTimeout As Integer)
            Using owner As New Form With {.ShowInTaskbar = False, .StartPosition = FormStartPosition.CenterScreen, .Size = New System.Drawing.Size(1, 1), .Opacity = 0}
                Dim t As New Timer With {.Interval = Math.Max(pTimeout, 1)}
                AddHandler t.Tick, Sub()
                                       t.Stop()
                                       For Each f As Form In owner.OwnedForms
                                           f.Close()
                                       Next
                                       If Not owner.IsDisposed Then owner.Close()
                                   End Sub
                owner.Show()
                t.Start()
                MessageBox.Show(owner, pText, pCaption)
                t.Dispose()
            End Using
        End Sub
    End Class

End Namespace
