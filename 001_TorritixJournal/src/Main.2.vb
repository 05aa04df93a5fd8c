Imports System.Windows
Imports System.Threading
Imports System.Deployment.Application
Imports Torritix.Common.Bll
Imports Torritix.Utility
Imports Torritix.Security
Imports Torritix.Common.Gui
Imports DevExpress.XtraBars.Ribbon
Imports Torritix.PatientVisit
Imports Torritix.YellowPages.Gui.Debitors
Imports Torritix.YellowPages.Gui.Creditors
Imports Torritix.YellowPages.Gui.PhysicalCustomers
Imports Torritix.AppConfig
Imports Torritix.Browser
Imports Torritix.PointOfSale.Ui
Imports Torritix.PointOfSaleExport.Ui
Imports Torritix.Customers
Imports Torritix.PointOfSale
Imports Torritix.Practice
Imports Torritix.Hospitalisation.Ui.WinForm
Imports Torritix.PatientRecord
Imports Torritix.Common
Imports Torritix.Economics
Imports DevExpress.XtraBars.Docking
Imports DevExpress.XtraEditors.Repository
Imports Torritix.Binaries
Imports Torritix.Communication.Gateway
Imports Torritix.Communication.Reminders
Imports Torritix.Communication.Zisson
Imports Torritix.Dashboard.Gui
Imports CommonBll
Imports Torritix.Utility.Sql
Imports DevExpress.XtraBars
Imports Torritix.DBUpgradeSMO
Imports Torritix.YellowPages
Imports Torritix.Services.Core
Imports Torritix.Interop
Imports Torritix.PointOfSale.Sales.Interop
Imports Torritix.PointOfSale.Sales
Imports CefSharp.WinForms
Imports CefSharp
Imports Torritix.AutoUpdater


Partial Public Class Main
    Inherits DevExpress.XtraBars.Ribbon.RibbonForm

#Region "Controls"

    ''' <summary>
    ''' Declared WithEvents, so any method in this partial class whose Handles clause names this
    ''' field is wired to the item's events when the field is assigned. Assigning a different item
    ''' later moves those handlers to it, and setting the field to Nothing detaches them.
    ''' </summary>
    Friend WithEvents BarButtonItemNovaSoft As DevExpress.XtraBars.BarButtonItem
    ''' <summary>
    ''' Friend scope lets any code in the same assembly reach this ribbon item directly, not only
    ''' the form. As with the field above, its Handles clauses follow whichever item is currently
    ''' assigned.
    ''' </summary>
    Friend WithEvents BarButtonItemSanimalisShop As DevExpress.XtraBars.BarButtonItem
#End Region
End Class
