Imports System.Xml.Linq
Imports Torritix.Common.Bll
Imports Torritix.Data

Namespace Torritix.Security

    ''' <summary>
    ''' The screens the signed-in user had open when he logged out (FormState items), kept in his tbl_UserSetting row
    ''' "ApplicationState" and opened again at his next sign-in.
    ''' </summary>
    Public Class UserApplicationState
        Implements IApplicationState

        ''' <summary>
        ''' Key of the tbl_UserSetting row that, together with col_UserID, holds the saved screens;
        ''' reading and saving both find the row by this pair.
        ''' </summary>
        Private Const StateKey As String = "ApplicationState"

        ''' <summary>
        ''' Cached list of the screens; Nothing until first asked for, and again after Dispose.
        ''' </summary>
        Private m_States As List(Of FormState)
        ''' <summary>
        ''' The user the cached list was read for; when User.UserId differs, the getter reads the
        ''' list again, so a new sign-in never sees the previous user's screens.
        ''' </summary>
        Private m_UserId As Integer

        ''' <summary>The saved screens of the signed-in user, read when first asked for after a sign-in.</summary>
        Public ReadOnly Property ApplicationState As IList Implements IApplicationState.ApplicationState
            Get
                If m_States Is Nothing OrElse m_UserId <> User.UserId Then
                    m_UserId = User.UserId
                    m_States = ReadStates(m_UserId)
                End If
                Return m_States
            End Get
        End Property

        Public Sub AddFormToApplicationState(pFormTypeName As String, pAssemblyName As String, pDataMode As Object) Implements IApplicationState.AddFormToApplicationState
            ' Adding through the property loads the user's saved list first. pDataMode becomes the
            ' RecordID, e.g. "42" gives 42, and Nothing gives no RecordID.
            ApplicationState.Add(New FormState With {
                .FormType = pFormTypeName,
                .AssemblyName = pAssemblyName,
                .RecordID = If(pDataMode Is Nothing, CType(Nothing, Integer?), Convert.ToInt32(pDataMode)),
                .UserID = User.UserId,
                .DepartmentID = User.DepartmentId})
        End Sub

        ''' <summary>Writes the list of screens for the signed-in user.</summary>
        Public Sub SaveApplicationStateToDatabase() Implements IApplicationState.SaveApplicationStateToDatabase
            ' Reading the property here loads the list for the current user and sets m_UserId
            ' before the check below; with nobody signed in (0) nothing is written.
            Dim states = DirectCast(ApplicationState, List(Of FormState))
            If m_UserId = 0 Then Return
            ' Each FormState becomes one Form element; a missing RecordID is written as an empty
            ' attribute, which ReadStates turns back into Nothing.
            Dim value = <ApplicationState>
                            <%= From s In states
                                Select <Form FormType=<%= s.FormType %> AssemblyName=<%= s.AssemblyName %>
                                           RecordID=<%= If(s.RecordID.HasValue, s.RecordID.Value.ToString(), String.Empty) %>
                                           UserID=<%= s.UserID %> DepartmentID=<%= s.DepartmentID %>/> %>
                        </ApplicationState>
            Using db As New TorriTixDataContext()
                Dim userId = m_UserId
                Dim setting = (From u In db.GetTable(Of tbl_UserSetting)() Where u.col_UserID = userId AndAlso u.col_Key = StateKey).FirstOrDefault()
                ' There is one row per user and key: it is inserted the first time and overwritten
                ' afterwards.
                If setting Is Nothing Then
                    setting = New tbl_UserSetting With {.col_UserID = userId, .col_Key = StateKey}
                    db.GetTable(Of tbl_UserSetting)().InsertOnSubmit(setting)
                End If
                setting.col_Value = value
                db.SubmitChanges()
            End Using
        End Sub

        ''' <summary>Ends a restore: what is left of the list is saved, and the list is read again when next asked for.</summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            ' The list is saved only if it was loaded and belongs to a signed-in user; clearing it
            ' makes the next access read it from the database.
            If m_States IsNot Nothing AndAlso m_UserId <> 0 Then SaveApplicationStateToDatabase()
            m_States = Nothing
        End Sub

        Private Shared Function ReadStates(pUserId As Integer) As List(Of FormState)
            ' With nobody signed in, an empty list is returned without opening the database.
            If pUserId = 0 Then Return New List(Of FormState)
            Dim value As XElement
            Using db As New TorriTixDataContext()
                value = (From u In db.GetTable(Of tbl_UserSetting)() Where u.col_UserID = pUserId AndAlso u.col_Key = StateKey Select u.col_Value).FirstOrDefault()
            End Using
            If value Is Nothing Then Return New List(Of FormState)
            ' Reverses the format written by SaveApplicationStateToDatabase, turning each Form
            ' element back into a FormState.
            Return value.Elements("Form").Select(Function(f) New FormState With {
                .FormType = f.@FormType,
                .AssemblyName = f.@AssemblyName,
                .RecordID = If(String.IsNullOrEmpty(f.@RecordID), CType(Nothing, Integer?), CInt(f.@RecordID)),
                .UserID = CInt(f.@UserID),
                .DepartmentID = CInt(f.@DepartmentID)}).ToList()
        End Function

    End Class

End Namespace
