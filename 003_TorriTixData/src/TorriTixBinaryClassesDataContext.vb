Imports System.Data.Linq.Mapping

''' <summary>
''' Context over the binaries database. Its connection string is the
''' TorriTix_BinariesConnectionString setting, which SettingsEditor.Edit replaces at run time.
''' </summary>
<Database(Name:="TorriTix Binaries")>
Partial Public Class TorriTixBinaryClassesDataContext
    Inherits System.Data.Linq.DataContext

    Private Shared mappingSource As MappingSource = New AttributeMappingSource()

    Public Sub New()
        MyBase.New(My.MySettings.Default.TorriTix_BinariesConnectionString, mappingSource)
    End Sub

End Class
