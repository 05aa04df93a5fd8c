Imports System.ComponentModel

Partial Public Class Main

    Public Delegate Sub BackgroundWorkerProgressUpdatedEventHandler(sender As Object, e As ProgressChangedEventArgs)

    Public Delegate Function EnumWindowsCallback(hWnd As IntPtr, lParam As Integer) As Boolean

End Class

''' <summary>A ribbon item found by the command search, with how often it matched.</summary>
Public Class BarItemWithHitCount
    Public Sub New(pBarItem As DevExpress.XtraBars.BarItem, pHitCount As Integer)
        BarItem = pBarItem
        HitCount = pHitCount
    End Sub
    Public Property BarItem As DevExpress.XtraBars.BarItem
    Public Property HitCount As Integer
End Class

Namespace Dashboard
    ''' <summary>The start page shown in the main window's client area.</summary>
    Public Class StartControl
        Inherits UserControl
    End Class
End Namespace

Namespace Global.Torritix.Browser
    ''' <summary>Host of the embedded browser (Chromium is not available under Mono: ChromeBrowser stays Nothing).</summary>
    Public Class WebBrowserUC
        Inherits UserControl
        Public Property ChromeBrowser As Object
        Public Property LifeSpanHandlerReturnValue As Boolean
    End Class
End Namespace

Namespace Global.Torritix.Communication.Oyatel
    ''' <summary>The telephony event stream of the signed-in user.</summary>
    Public Class StreamingEvents
    End Class
End Namespace

Namespace Global.Torritix.Communication.Zisson
    Partial Public Class ZissonJoin
    End Class
    Public Class ZissonCallBack
    End Class
End Namespace

Namespace Global.Torritix.Roster
    ''' <summary>Online booking of appointments.</summary>
    Public Class BookingService
    End Class
End Namespace

Namespace Global.Lanbetix.Sql.MergeAndRecover
    ''' <summary>A row of the merge-and-recover log the user clicked: the table and the row id.</summary>
    Public Class LogFileItemClickArgs
        Inherits EventArgs
        Public Property TableName As String
        Public Property RowID As Integer
    End Class
End Namespace

Namespace Global.Torritix.Reporter

    Public Enum ReportLayoutType
        SystemAssembly = 0
        Standard = 1
        Custom = 2
    End Enum

    ''' <summary>Report layouts stored in dbo.tbl_ReportLayout (newest col_Version per report name and language).</summary>
    Public Class ReportLayoutDataSet
        Inherits DataSet

        Public Class tbl_ReportLayoutDataTable
            Inherits DataTable
            Public Sub New()
                MyBase.New("tbl_ReportLayout")
            End Sub
            Default Public ReadOnly Property Item(pIndex As Integer) As Object
                Get
                    Return New With {.col_ID = CInt(Rows(pIndex)("col_ID")), .col_ReportLayoutTypeID = CInt(Rows(pIndex)("col_ReportLayoutTypeID"))}
                End Get
            End Property
        End Class

        Public ReadOnly Property tbl_ReportLayout As tbl_ReportLayoutDataTable = New tbl_ReportLayoutDataTable

        Public Sub New()
            Tables.Add(tbl_ReportLayout)
        End Sub

        Public Function LoadLastVersionOfReportLayout(pReportName As String, Optional pLanguageCode As String = Nothing) As Integer
            tbl_ReportLayout.Clear()
            Using conn As New SqlClient.SqlConnection(Torritix.AppConfig.Database.ExistingConnectionString),
                  cmd As New SqlClient.SqlCommand("SELECT TOP (1) col_ID, col_ReportLayoutTypeID FROM dbo.tbl_ReportLayout WHERE col_ReportName = @name AND (@lang IS NULL OR col_LanguageCode = @lang) ORDER BY col_Version DESC", conn)
                cmd.Parameters.AddWithValue("@name", pReportName)
                cmd.Parameters.AddWithValue("@lang", If(CObj(pLanguageCode), DBNull.Value))
                Using adapter As New SqlClient.SqlDataAdapter(cmd)
                    adapter.Fill(tbl_ReportLayout)
                End Using
            End Using
            Return If(tbl_ReportLayout.Rows.Count = 0, 0, CInt(tbl_ReportLayout.Rows(0)("col_ID")))
        End Function
    End Class

End Namespace
