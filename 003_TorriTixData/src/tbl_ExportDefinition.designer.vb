<Global.System.Data.Linq.Mapping.TableAttribute(Name:="dbo.tbl_ExportDefinition")>
Partial Public Class tbl_ExportDefinition
    Inherits EntityBase
    Implements System.ComponentModel.INotifyPropertyChanging, System.ComponentModel.INotifyPropertyChanged

    Private Shared emptyChangingEventArgs As System.ComponentModel.PropertyChangingEventArgs = New System.ComponentModel.PropertyChangingEventArgs(String.Empty)

    Private _col_ID As Integer

    Private _col_ExportName As String

    Private _col_ExportCode As String

    Private _col_ExportDescription As String

    Private _col_PreExportSearchQuery As String

    Private _col_ValidationRules As String

    Private _col_ValidationQuery As String

    Private _col_ExportQuery As String

    Private _col_XlstTransformDefinition As String

    Private _col_UndoExportQuery As String

    Private _col_ReportQuery As String

    Private _col_ExportType As String

    Private _col_ExportSettings As System.Xml.Linq.XElement

    Private _col_ExportCategory As String

    Private _col_ExportKey As String

    Private _col_Translations As System.Xml.Linq.XElement

    Private _col_UDate As System.Nullable(Of Date)

    Private _col_IsLocked As System.Nullable(Of Boolean)

    Private _col_AutomatedSettings As String

    Private _tbl_AccountClientExportSettings As System.Data.Linq.EntitySet(Of tbl_AccountClientExportSetting)

    Private _tbl_AccountClientAccountSumDeviations As System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)

    Private _tbl_AccountClientAutomatedExportSettings As System.Data.Linq.EntitySet(Of tbl_AccountClientAutomatedExportSetting)

    Private _tbl_Exports As System.Data.Linq.EntitySet(Of tbl_Export)

    Public Sub New()
        MyBase.New()
        Me._tbl_AccountClientExportSettings = New System.Data.Linq.EntitySet(Of tbl_AccountClientExportSetting)(AddressOf Me.attach_tbl_AccountClientExportSettings, AddressOf Me.detach_tbl_AccountClientExportSettings)
        Me._tbl_AccountClientAccountSumDeviations = New System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)(AddressOf Me.attach_tbl_AccountClientAccountSumDeviations, AddressOf Me.detach_tbl_AccountClientAccountSumDeviations)
        Me._tbl_AccountClientAutomatedExportSettings = New System.Data.Linq.EntitySet(Of tbl_AccountClientAutomatedExportSetting)(AddressOf Me.attach_tbl_AccountClientAutomatedExportSettings, AddressOf Me.detach_tbl_AccountClientAutomatedExportSettings)
        Me._tbl_Exports = New System.Data.Linq.EntitySet(Of tbl_Export)(AddressOf Me.attach_tbl_Exports, AddressOf Me.detach_tbl_Exports)
    End Sub

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ID", DbType:="Int NOT NULL", IsPrimaryKey:=true)> _
    Public Property col_ID() As Integer
        Get
            Return Me._col_ID
        End Get
        Set
            If ((Me._col_ID = value)  _
                        = false) Then
                Me.SendPropertyChanging
                Me._col_ID = value
                Me.SendPropertyChanged("col_ID")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportName", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_ExportName() As String
        Get
            Return Me._col_ExportName
        End Get
        Set
            If (String.Equals(Me._col_ExportName, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportName = value
                Me.SendPropertyChanged("col_ExportName")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportCode", dbtype:="NVarChar(10)")> _
    Public Property col_ExportCode() As String
        Get
            Return Me._col_ExportCode
        End Get
        Set
            If (String.Equals(Me._col_ExportCode, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportCode = value
                Me.SendPropertyChanged("col_ExportCode")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportDescription", dbtype:="NVarChar(150)")> _
    Public Property col_ExportDescription() As String
        Get
            Return Me._col_ExportDescription
        End Get
        Set
            If (String.Equals(Me._col_ExportDescription, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportDescription = value
                Me.SendPropertyChanged("col_ExportDescription")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_PreExportSearchQuery", dbtype:="NVarChar(MAX)")> _
    Public Property col_PreExportSearchQuery() As String
        Get
            Return Me._col_PreExportSearchQuery
        End Get
        Set
            If (String.Equals(Me._col_PreExportSearchQuery, value) = false) Then
                Me.SendPropertyChanging
                Me._col_PreExportSearchQuery = value
                Me.SendPropertyChanged("col_PreExportSearchQuery")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidationRules", dbtype:="NVarChar(MAX)")> _
    Public Property col_ValidationRules() As String
        Get
            Return Me._col_ValidationRules
        End Get
        Set
            If (String.Equals(Me._col_ValidationRules, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValidationRules = value
                Me.SendPropertyChanged("col_ValidationRules")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ValidationQuery", dbtype:="NVarChar(MAX)")> _
    Public Property col_ValidationQuery() As String
        Get
            Return Me._col_ValidationQuery
        End Get
        Set
            If (String.Equals(Me._col_ValidationQuery, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ValidationQuery = value
                Me.SendPropertyChanged("col_ValidationQuery")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportQuery", dbtype:="NVarChar(MAX)")> _
    Public Property col_ExportQuery() As String
        Get
            Return Me._col_ExportQuery
        End Get
        Set
            If (String.Equals(Me._col_ExportQuery, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportQuery = value
                Me.SendPropertyChanged("col_ExportQuery")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_XlstTransformDefinition", dbtype:="NVarChar(MAX)")> _
    Public Property col_XlstTransformDefinition() As String
        Get
            Return Me._col_XlstTransformDefinition
        End Get
        Set
            If (String.Equals(Me._col_XlstTransformDefinition, value) = false) Then
                Me.SendPropertyChanging
                Me._col_XlstTransformDefinition = value
                Me.SendPropertyChanged("col_XlstTransformDefinition")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UndoExportQuery", dbtype:="NVarChar(MAX)")> _
    Public Property col_UndoExportQuery() As String
        Get
            Return Me._col_UndoExportQuery
        End Get
        Set
            If (String.Equals(Me._col_UndoExportQuery, value) = false) Then
                Me.SendPropertyChanging
                Me._col_UndoExportQuery = value
                Me.SendPropertyChanged("col_UndoExportQuery")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ReportQuery", dbtype:="NVarChar(MAX)")> _
    Public Property col_ReportQuery() As String
        Get
            Return Me._col_ReportQuery
        End Get
        Set
            If (String.Equals(Me._col_ReportQuery, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ReportQuery = value
                Me.SendPropertyChanged("col_ReportQuery")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportType", DbType:="NVarChar(10) NOT NULL", CanBeNull:=false)> _
    Public Property col_ExportType() As String
        Get
            Return Me._col_ExportType
        End Get
        Set
            If (String.Equals(Me._col_ExportType, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportType = value
                Me.SendPropertyChanged("col_ExportType")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportSettings", DbType:="Xml", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_ExportSettings() As System.Xml.Linq.XElement
        Get
            Return Me._col_ExportSettings
        End Get
        Set
            If (Object.Equals(Me._col_ExportSettings, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportSettings = value
                Me.SendPropertyChanged("col_ExportSettings")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportCategory", dbtype:="NVarChar(50)")> _
    Public Property col_ExportCategory() As String
        Get
            Return Me._col_ExportCategory
        End Get
        Set
            If (String.Equals(Me._col_ExportCategory, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportCategory = value
                Me.SendPropertyChanged("col_ExportCategory")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_ExportKey", DbType:="NVarChar(50) NOT NULL", CanBeNull:=false)> _
    Public Property col_ExportKey() As String
        Get
            Return Me._col_ExportKey
        End Get
        Set
            If (String.Equals(Me._col_ExportKey, value) = false) Then
                Me.SendPropertyChanging
                Me._col_ExportKey = value
                Me.SendPropertyChanged("col_ExportKey")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_Translations", DbType:="Xml", UpdateCheck:=Global.System.Data.Linq.Mapping.UpdateCheck.Never)> _
    Public Property col_Translations() As System.Xml.Linq.XElement
        Get
            Return Me._col_Translations
        End Get
        Set
            If (Object.Equals(Me._col_Translations, value) = false) Then
                Me.SendPropertyChanging
                Me._col_Translations = value
                Me.SendPropertyChanged("col_Translations")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_UDate", DbType:="DateTime")> _
    Public Property col_UDate() As System.Nullable(Of Date)
        Get
            Return Me._col_UDate
        End Get
        Set
            If (Me._col_UDate.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_UDate = value
                Me.SendPropertyChanged("col_UDate")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_IsLocked", DbType:="Bit")> _
    Public Property col_IsLocked() As System.Nullable(Of Boolean)
        Get
            Return Me._col_IsLocked
        End Get
        Set
            If (Me._col_IsLocked.Equals(value) = false) Then
                Me.SendPropertyChanging
                Me._col_IsLocked = value
                Me.SendPropertyChanged("col_IsLocked")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.ColumnAttribute(Storage:="_col_AutomatedSettings", DbType:="NVarChar(MAX) NOT NULL")> _
    Public Property col_AutomatedSettings() As String
        Get
            Return Me._col_AutomatedSettings
        End Get
        Set
            If (String.Equals(Me._col_AutomatedSettings, value) = false) Then
                Me.SendPropertyChanging
                Me._col_AutomatedSettings = value
                Me.SendPropertyChanged("col_AutomatedSettings")
            End If

        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExportDefinition_tbl_AccountClientExportSetting", Storage:="_tbl_AccountClientExportSettings", ThisKey:="col_ID", OtherKey:="col_ExportDefinitionID")> _
    Public Property tbl_AccountClientExportSettings() As System.Data.Linq.EntitySet(Of tbl_AccountClientExportSetting)
        Get
            Return Me._tbl_AccountClientExportSettings
        End Get
        Set
            Me._tbl_AccountClientExportSettings.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExportDefinition_tbl_AccountClientAccountSumDeviation", Storage:="_tbl_AccountClientAccountSumDeviations", ThisKey:="col_ID", OtherKey:="col_ExportDefinitionID")> _
    Public Property tbl_AccountClientAccountSumDeviations() As System.Data.Linq.EntitySet(Of tbl_AccountClientAccountSumDeviation)
        Get
            Return Me._tbl_AccountClientAccountSumDeviations
        End Get
        Set
            Me._tbl_AccountClientAccountSumDeviations.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExportDefinition_tbl_AccountClientAutomatedExportSetting", Storage:="_tbl_AccountClientAutomatedExportSettings", ThisKey:="col_ID", OtherKey:="col_ExportDefinitionID")> _
    Public Property tbl_AccountClientAutomatedExportSettings() As System.Data.Linq.EntitySet(Of tbl_AccountClientAutomatedExportSetting)
        Get
            Return Me._tbl_AccountClientAutomatedExportSettings
        End Get
        Set
            Me._tbl_AccountClientAutomatedExportSettings.Assign(value)
        End Set
    End Property

    <Global.System.Data.Linq.Mapping.AssociationAttribute(Name:="tbl_ExportDefinition_tbl_Export", Storage:="_tbl_Exports", ThisKey:="col_ID", OtherKey:="col_ExportDefinitionID")> _
    Public Property tbl_Exports() As System.Data.Linq.EntitySet(Of tbl_Export)
        Get
            Return Me._tbl_Exports
        End Get
        Set
            Me._tbl_Exports.Assign(value)
        End Set
    End Property

    Public Event PropertyChanging As System.ComponentModel.PropertyChangingEventHandler Implements System.ComponentModel.INotifyPropertyChanging.PropertyChanging

    Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged

    Protected Overridable Sub SendPropertyChanging()
        If ((Not (Me.PropertyChangingEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanging(Me,emptyChangingEventArgs)
        End If

    End Sub

    Protected Overridable Sub SendPropertyChanged(ByVal propertyName As [String])
        If ((Not (Me.PropertyChangedEvent) Is Nothing)  _
                    = true) Then
            RaiseEvent PropertyChanged(Me,New System.ComponentModel.PropertyChangedEventArgs(propertyName))
        End If

    End Sub

    Private Sub attach_tbl_AccountClientExportSettings(ByVal entity As tbl_AccountClientExportSetting)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Me
    End Sub

    Private Sub detach_tbl_AccountClientExportSettings(ByVal entity As tbl_AccountClientExportSetting)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Nothing
    End Sub

    Private Sub attach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Me
    End Sub

    Private Sub detach_tbl_AccountClientAccountSumDeviations(ByVal entity As tbl_AccountClientAccountSumDeviation)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Nothing
    End Sub

    Private Sub attach_tbl_AccountClientAutomatedExportSettings(ByVal entity As tbl_AccountClientAutomatedExportSetting)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Me
    End Sub

    Private Sub detach_tbl_AccountClientAutomatedExportSettings(ByVal entity As tbl_AccountClientAutomatedExportSetting)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Nothing
    End Sub

    Private Sub attach_tbl_Exports(ByVal entity As tbl_Export)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Me
    End Sub

    Private Sub detach_tbl_Exports(ByVal entity As tbl_Export)
        Me.SendPropertyChanging
        entity.tbl_ExportDefinition = Nothing
    End Sub

End Class
