Imports Microsoft.Win32
Imports Torritix.AppConfig.Enums

''' <summary>
''' One test-mode connection string stored under HKCU\Software\TorriTix\Clinic as
''' "TestModeLanbetix&lt;Database&gt; ConnectionString" (the running version) or
''' "TestMode&lt;Database&gt; &lt;Major.Minor&gt; ConnectionString".
''' </summary>
Public Class TestModeConnection
    Implements IComparable(Of TestModeConnection)

    ''' <summary>
    ''' The key is under HKEY_CURRENT_USER, so each Windows user keeps a separate set of test-mode
    ''' connections.
    ''' </summary>
    Private Const cRegistryKeyPath As String = "Software\TorriTix\Clinic"
    ''' <summary>
    ''' Group 2 is the database and group 4 is the optional Major.Minor part. For example,
    ''' "TestModeClinic 3.2 ConnectionString" gives Clinic and 3.2, and "TestModeLanbetixBinaries
    ''' ConnectionString" gives Binaries with no version.
    ''' </summary>
    Private Shared ReadOnly sKeyPattern As New Text.RegularExpressions.Regex("^TestMode(Lanbetix)?(Clinic|Binaries)( (\d+\.\d+))? ConnectionString$")

    Public Property Key As String
    Public Property ConnectionString As String
    Public Property Version As Version
    ''' <summary>
    ''' Nullable: this stays Nothing unless GetConnectionStringsForDatabase fills it or Save is
    ''' called with a key that fits the pattern.
    ''' </summary>
    Public Property Database As Torritix.Common.DevTypes.Database?

    ''' <summary>
    ''' This returns an empty list when the registry key is missing. A value is kept only when its
    ''' database part equals the text of pDatabase.
    ''' </summary>
    Public Shared Function GetConnectionStringsForDatabase(pDatabase As DatabaseEnum) As List(Of TestModeConnection)
        Dim result As New List(Of TestModeConnection)
        Using key = Registry.CurrentUser.OpenSubKey(cRegistryKeyPath)
            If key Is Nothing Then Return result
            For Each name In key.GetValueNames()
                Dim m = sKeyPattern.Match(name)
                If Not m.Success OrElse m.Groups(2).Value <> pDatabase.ToString() Then Continue For
                Dim item As New TestModeConnection With {.Key = name, .ConnectionString = CStr(key.GetValue(name))}
                ' Any pDatabase other than Clinic is mapped to Binaries.
                item.Database = If(pDatabase = DatabaseEnum.Clinic, Torritix.Common.DevTypes.Database.Clinic, Torritix.Common.DevTypes.Database.Binaries)
                ' A name without a version part belongs to the running program, so the
                ' application's own version is used. "3.2" becomes a Version with major 3 and
                ' minor 2.
                item.Version = If(m.Groups(4).Success, New Version(m.Groups(4).Value), My.Application.Info.Version)
                result.Add(item)
            Next
        End Using
        Return result
    End Function

    ''' <summary>
    ''' This returns False only for an empty Key. Otherwise it creates the registry key if needed,
    ''' writes the value and returns True, even for a Key that does not fit the pattern. In that
    ''' case Database and Version are left unchanged.
    ''' </summary>
    Public Function Save() As Boolean
        If String.IsNullOrEmpty(Key) Then Return False
        Using key = Registry.CurrentUser.CreateSubKey(cRegistryKeyPath)
            ' A connection string of Nothing is stored as an empty string.
            key.SetValue(Me.Key, If(ConnectionString, String.Empty))
        End Using
        Dim m = sKeyPattern.Match(Key)
        If m.Success Then
            Database = If(m.Groups(2).Value = "Clinic", Torritix.Common.DevTypes.Database.Clinic, Torritix.Common.DevTypes.Database.Binaries)
            Version = If(m.Groups(4).Success, New Version(m.Groups(4).Value), My.Application.Info.Version)
        End If
        Return True
    End Function

    Public Function Delete() As Boolean
        ' The key is opened for writing. A missing registry key or value returns False, so a
        ' second Delete of the same entry returns False.
        Using key = Registry.CurrentUser.OpenSubKey(cRegistryKeyPath, True)
            If key Is Nothing OrElse key.GetValue(Me.Key) Is Nothing Then Return False
            key.DeleteValue(Me.Key)
        End Using
        Return True
    End Function

    ''' <summary>
    ''' Entries sort by Version, then by Key ignoring case. A missing version counts as 0.0, and any
    ''' instance sorts after Nothing. Because Version compares numerically, 3.2 comes before 3.10,
    ''' which a string comparison would reverse.
    ''' </summary>
    Public Function CompareTo(other As TestModeConnection) As Integer Implements IComparable(Of TestModeConnection).CompareTo
        If other Is Nothing Then Return 1
        Dim byVersion = If(Version, New Version()).CompareTo(If(other.Version, New Version()))
        If byVersion <> 0 Then Return byVersion
        Return String.Compare(Key, other.Key, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
