Partial Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Main))
        Me.RepositoryItemDateEdit1.Mask.SaveLiteral = CType(resources.GetObject("RepositoryItemDateEdit1.Mask.SaveLiteral"), Boolean)
        Me.RepositoryItemDateEdit1.Mask.ShowPlaceHolders = CType(resources.GetObject("RepositoryItemDateEdit1.Mask.ShowPlaceHolders"), Boolean)
        Me.RepositoryItemDateEdit1.Name = "RepositoryItemDateEdit1"
        '
        'RibbonStatusBar
        '
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemConnection)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemVersion)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemLicense)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemTestMode)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemMarquee)
        Me.RibbonStatusBar.ItemLinks.Add(Me.ApplicationStatusBarButtonGroup)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemWebServiceActivity)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemActiveControl)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemDownloadInProgress)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarEditItemDownloadProgress)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemChangelogArchive)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemIndexing)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemOyatel)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemPrintingNotice)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemZisson)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemProfiler)
        Me.RibbonStatusBar.ItemLinks.Add(Me.BarStaticItemExportingNotice)
        resources.ApplyResources(Me.RibbonStatusBar, "RibbonStatusBar")
        Me.RibbonStatusBar.Name = "RibbonStatusBar"
        Me.RibbonStatusBar.Ribbon = Me.RibbonControl
        Me.RibbonStatusBar.ShowSizeGrip = False
        '
        'DockManager1
        '
        Me.DockManager1.AutoHideContainers.AddRange(New DevExpress.XtraBars.Docking.AutoHideContainer() {Me.hideContainerLeft})
        Me.DockManager1.AutoHideSpeed = 9999999
        Me.DockManager1.DockingOptions.AutoHidePanelVerticalTextOrientation = DevExpress.XtraBars.Docking.VerticalTextOrientation.Horizontal
        Me.DockManager1.DockingOptions.CloseActiveTabOnly = False
        Me.DockManager1.DockingOptions.FloatOnDblClick = False
        Me.DockManager1.DockingOptions.HideImmediatelyOnAutoHide = True
        Me.DockManager1.DockingOptions.ShowCloseButton = False
        Me.DockManager1.DockingOptions.ShowMaximizeButton = False
        Me.DockManager1.DockMode = DevExpress.XtraBars.Docking.Helpers.DockMode.VS2005
        Me.DockManager1.DockModeVS2005FadeFramesCount = 1
        Me.DockManager1.DockModeVS2005FadeSpeed = 9999999
        Me.DockManager1.Form = Me
        Me.DockManager1.LayoutVersion = "1.0.157.0"
        Me.DockManager1.SerializationOptions.RestoreDockPanelsText = False
        Me.DockManager1.TopZIndexControls.AddRange(New String() {"DevExpress.XtraBars.BarDockControl", "DevExpress.XtraBars.StandaloneBarDockControl", "System.Windows.Forms.StatusBar", "DevExpress.XtraBars.Ribbon.RibbonStatusBar", "DevExpress.XtraBars.Ribbon.RibbonControl"})
        Me.DockManager1.ValidateDockPanelOnDeactivate = False
        Me.DockManager1.ValidateFloatFormChildrenOnDeactivate = False
        '
        'hideContainerLeft
        '
        Me.hideContainerLeft.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(236, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.hideContainerLeft.CausesValidation = False
        Me.hideContainerLeft.Controls.Add(Me.DockPanelTasks)
        Me.hideContainerLeft.Controls.Add(Me.DockPanelBills)
        Me.hideContainerLeft.Controls.Add(Me.DockPanelPatientRecords)
        Me.hideContainerLeft.Controls.Add(Me.DockPanelCustomerSearch)
        resources.ApplyResources(Me.hideContainerLeft, "hideContainerLeft")
        Me.hideContainerLeft.Name = "hideContainerLeft"
        '
        'DockPanelTasks
        '
        Me.DockPanelTasks.Appearance.Options.UseBackColor = True
        Me.DockPanelTasks.CausesValidation = False
        Me.DockPanelTasks.Controls.Add(Me.DockPanel3_Container)
        Me.DockPanelTasks.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelTasks.ID = New System.Guid("51ccb040-2b6a-4502-a1c7-a60a48dbd01b")
        resources.ApplyResources(Me.DockPanelTasks, "DockPanelTasks")
        Me.DockPanelTasks.Name = "DockPanelTasks"
        Me.DockPanelTasks.Options.AllowDockBottom = False
        Me.DockPanelTasks.Options.AllowDockFill = False
        Me.DockPanelTasks.Options.AllowDockTop = False
        Me.DockPanelTasks.Options.AllowFloating = False
        Me.DockPanelTasks.Options.FloatOnDblClick = False
        Me.DockPanelTasks.Options.ShowCloseButton = False
        Me.DockPanelTasks.Options.ShowMaximizeButton = False
        Me.DockPanelTasks.OriginalSize = New System.Drawing.Size(410, 200)
        Me.DockPanelTasks.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Fill
        Me.DockPanelTasks.SavedIndex = 1
        Me.DockPanelTasks.SavedParent = Me.DockPanelPatientRecords
        Me.DockPanelTasks.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockPanel3_Container
        '
        Me.DockPanel3_Container.CausesValidation = False
        resources.ApplyResources(Me.DockPanel3_Container, "DockPanel3_Container")
        Me.DockPanel3_Container.Name = "DockPanel3_Container"
        '
        'DockPanelPatientRecords
        '
        Me.DockPanelPatientRecords.Appearance.Options.UseBackColor = True
        Me.DockPanelPatientRecords.CausesValidation = False
        Me.DockPanelPatientRecords.Controls.Add(Me.DockPanel1_Container)
        Me.DockPanelPatientRecords.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelPatientRecords.ID = New System.Guid("f0f9563e-4883-49e6-b933-1aa4dc767752")
        resources.ApplyResources(Me.DockPanelPatientRecords, "DockPanelPatientRecords")
        Me.DockPanelPatientRecords.Name = "DockPanelPatientRecords"
        Me.DockPanelPatientRecords.Options.AllowDockBottom = False
        Me.DockPanelPatientRecords.Options.AllowDockFill = False
        Me.DockPanelPatientRecords.Options.AllowDockTop = False
        Me.DockPanelPatientRecords.Options.AllowFloating = False
        Me.DockPanelPatientRecords.Options.FloatOnDblClick = False
        Me.DockPanelPatientRecords.Options.ShowCloseButton = False
        Me.DockPanelPatientRecords.Options.ShowMaximizeButton = False
        Me.DockPanelPatientRecords.OriginalSize = New System.Drawing.Size(410, 200)
        Me.DockPanelPatientRecords.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelPatientRecords.SavedIndex = 0
        Me.DockPanelPatientRecords.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockPanel1_Container
        '
        Me.DockPanel1_Container.CausesValidation = False
        resources.ApplyResources(Me.DockPanel1_Container, "DockPanel1_Container")
        Me.DockPanel1_Container.Name = "DockPanel1_Container"
        '
        'DockPanelBills
        '
        Me.DockPanelBills.Appearance.Options.UseBackColor = True
        Me.DockPanelBills.CausesValidation = False
        Me.DockPanelBills.Controls.Add(Me.DockPanel2_Container)
        Me.DockPanelBills.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelBills.FloatVertical = True
        Me.DockPanelBills.ID = New System.Guid("1f4ad911-b82c-46ef-a2e9-ac6d3a2e566e")
        resources.ApplyResources(Me.DockPanelBills, "DockPanelBills")
        Me.DockPanelBills.Name = "DockPanelBills"
        Me.DockPanelBills.Options.AllowDockBottom = False
        Me.DockPanelBills.Options.AllowDockFill = False
        Me.DockPanelBills.Options.AllowDockTop = False
        Me.DockPanelBills.Options.AllowFloating = False
        Me.DockPanelBills.Options.FloatOnDblClick = False
        Me.DockPanelBills.Options.ShowCloseButton = False
        Me.DockPanelBills.Options.ShowMaximizeButton = False
        Me.DockPanelBills.OriginalSize = New System.Drawing.Size(410, 200)
        Me.DockPanelBills.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelBills.SavedIndex = 0
        Me.DockPanelBills.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'DockPanel2_Container
        '
        Me.DockPanel2_Container.CausesValidation = False
        resources.ApplyResources(Me.DockPanel2_Container, "DockPanel2_Container")
        Me.DockPanel2_Container.Name = "DockPanel2_Container"
        '
        'DockPanelCustomerSearch
        '
        Me.DockPanelCustomerSearch.CausesValidation = False
        Me.DockPanelCustomerSearch.Controls.Add(Me.ControlContainer1)
        Me.DockPanelCustomerSearch.Dock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelCustomerSearch.ID = New System.Guid("63bc1577-b1e6-4809-a57c-5a7a42368b5d")
        resources.ApplyResources(Me.DockPanelCustomerSearch, "DockPanelCustomerSearch")
        Me.DockPanelCustomerSearch.Name = "DockPanelCustomerSearch"
        Me.DockPanelCustomerSearch.Options.AllowDockBottom = False
        Me.DockPanelCustomerSearch.Options.AllowDockFill = False
        Me.DockPanelCustomerSearch.Options.AllowDockTop = False
        Me.DockPanelCustomerSearch.Options.AllowFloating = False
        Me.DockPanelCustomerSearch.Options.FloatOnDblClick = False
        Me.DockPanelCustomerSearch.Options.ShowCloseButton = False
        Me.DockPanelCustomerSearch.Options.ShowMaximizeButton = False
        Me.DockPanelCustomerSearch.OriginalSize = New System.Drawing.Size(304, 200)
        Me.DockPanelCustomerSearch.SavedDock = DevExpress.XtraBars.Docking.DockingStyle.Left
        Me.DockPanelCustomerSearch.SavedIndex = 0
        Me.DockPanelCustomerSearch.Visibility = DevExpress.XtraBars.Docking.DockVisibility.AutoHide
        '
        'ControlContainer1
        '
        Me.ControlContainer1.CausesValidation = False
        resources.ApplyResources(Me.ControlContainer1, "ControlContainer1")
        Me.ControlContainer1.Name = "ControlContainer1"
        '
        'BackgroundWorkerMain
        '
        Me.BackgroundWorkerMain.WorkerReportsProgress = True
        Me.BackgroundWorkerMain.WorkerSupportsCancellation = True
        '
        'BarButtonItem2
        '
        resources.ApplyResources(Me.BarButtonItem2, "BarButtonItem2")
        Me.BarButtonItem2.Id = 117
        Me.BarButtonItem2.ImageOptions.Image = My.Resources.Resources.clean_business_summary_16
        Me.BarButtonItem2.ImageOptions.LargeImage = My.Resources.Resources.clean_business_summary_32
        Me.BarButtonItem2.Name = "BarButtonItem2"
        Me.BarButtonItem2.Tag = "DailyOverviewForm"
        '
        'AutoUpdaterComponent
        '
        Me.AutoUpdaterComponent.ApplicationDownloadTimeOutInMinutes = 120
        Me.AutoUpdaterComponent.ApplicationName = "Lanbetix"
        Me.AutoUpdaterComponent.Control = Nothing
        Me.AutoUpdaterComponent.CurrentUser = ""
        Me.AutoUpdaterComponent.CustomerSeatsList = ""
        Me.AutoUpdaterComponent.DesignatedUpdateCoordinators = ""
        Me.AutoUpdaterComponent.IsApplicationShuttingDown = False
        Me.AutoUpdaterComponent.LastUpdateCheck = New Date(CType(0, Long))
        Me.AutoUpdaterComponent.LatestProgramVersion = Nothing
        Me.AutoUpdaterComponent.LicenseKey = Nothing
        Me.AutoUpdaterComponent.MaintenanceMachine = ""
        Me.AutoUpdaterComponent.RevisionCheckingStatus = Torritix.AutoUpdater.AutoUpdater.RevisionCheckingStatusType.WaitingForResponse
        Me.AutoUpdaterComponent.TestMode = False
        Me.AutoUpdaterComponent.UpdateIntervalForInstalledVersionInMinutes = 1
        Me.AutoUpdaterComponent.UpdatesInterval_Hours = 12
        '
        'TimerAutoLogout
        '
        Me.TimerAutoLogout.Interval = 2000
        '
        'WebBrowserSurveyUC
        '
        Me.WebBrowserSurveyUC.ChromeBrowser = Nothing
        resources.ApplyResources(Me.WebBrowserSurveyUC, "WebBrowserSurveyUC")
        Me.WebBrowserSurveyUC.LifeSpanHandlerReturnValue = False
        Me.WebBrowserSurveyUC.Name = "WebBrowserSurveyUC"
        '
        'Main
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CausesValidation = False
        Me.Controls.Add(Me.WebBrowserSurveyUC)
        Me.Controls.Add(Me.hideContainerLeft)
        Me.Controls.Add(Me.RibbonStatusBar)
        Me.Controls.Add(Me.RibbonControl)
        Me.IsMdiContainer = True
        Me.KeyPreview = True
        Me.Name = "Main"
        Me.Ribbon = Me.RibbonControl
        Me.StatusBar = Me.RibbonStatusBar
        CType(Me.RibbonControl, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ApplicationMenuMain, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEditFindCommand, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemMarqueeProgressBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDownloadProgressBar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemLookUpEditSkinSelector, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemPopupContainerEdit3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1.CalendarTimeProperties, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.RepositoryItemDateEdit1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DockManager1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.hideContainerLeft.ResumeLayout(False)
        Me.DockPanelTasks.ResumeLayout(False)
        Me.DockPanelPatientRecords.ResumeLayout(False)
        Me.DockPanelBills.ResumeLayout(False)
        Me.DockPanelCustomerSearch.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
