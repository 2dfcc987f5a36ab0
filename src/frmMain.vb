' Declares the main window of a Windows Forms application as a Form subclass, together with the
' controls and components it holds. These include a menu strip with items named for masters,
' transactions, reports, tools and settings, a status strip of labels, a set of buttons, a
' tooltip, two timers and three background workers. Each control is a Friend WithEvents field, so
' a method in the class can attach to its events with a Handles clause, and code elsewhere in the
' assembly can reach it. Two private fields, an Integer and a Boolean, hold the form's own state
' alongside the controls.
Imports System.ComponentModel
Imports System.Data.SqlClient
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' A single ToolTip component serves every control on the form, with each control's text
    ''' registered against this one instance.
    ''' </summary>
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    ''' <summary>
    ''' The status strip hosts the ToolStripStatusLabel fields declared further down.
    ''' </summary>
    Friend WithEvents StatusStrip As System.Windows.Forms.StatusStrip
    Friend WithEvents mnuMain As System.Windows.Forms.MenuStrip
    ''' <summary>
    ''' Menu items are declared flat, but a ToolStripMenuItem nests under another only through its
    ''' parent's DropDownItems, so the hierarchy is not visible from these declarations.
    ''' </summary>
    Friend WithEvents SettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MastersToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CategoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ManufacturerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemMasterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LedgerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TransactionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RecieptToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReturnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators only draw a dividing line inside a drop-down and raise no useful click events,
    ''' yet they are still declared WithEvents like the other items.
    ''' </summary>
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PurchaseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SupplierToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EditWindowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalesRepToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PurchaseReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CreateCompanyToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ApplicatonSettingsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TrialBalanceToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AccountsReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BackupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuPettySales As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Four status labels whose Text can be set at run time to show session and connection details,
    ''' going by their names.
    ''' </summary>
    Friend WithEvents ToolStripStatusUserName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusUrl As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusType As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusServerName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents QuotationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CalculatorToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AboutUsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChangePasswordToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BatchCodeSearchToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StockHistoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MessageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Buttons placed directly on the form, separate from the menu, so their Click events are
    ''' handled independently of any menu item with a similar name.
    ''' </summary>
    Friend WithEvents btnJournal As System.Windows.Forms.Button
    Friend WithEvents btnStockReport As System.Windows.Forms.Button
    Friend WithEvents StockTransferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CostCenterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoucherTypeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMenu As System.Windows.Forms.Button
    Friend WithEvents CounterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OfferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PointReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ItemOfferToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SchemeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ReceiptPaymentToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IncomeExpenseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PrintManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PackingToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A Windows Forms Timer raises its Tick event on the UI thread, so its handler may update
    ''' controls directly but blocks the window for as long as it runs.
    ''' </summary>
    Friend WithEvents tmMain As System.Windows.Forms.Timer
    ''' <summary>
    ''' A BackgroundWorker's DoWork runs on a thread-pool thread, where controls must not be
    ''' touched. ProgressChanged and RunWorkerCompleted are raised back on the thread that called
    ''' RunWorkerAsync, and calling RunWorkerAsync again while IsBusy is True throws
    ''' InvalidOperationException.
    ''' </summary>
    Friend WithEvents bwItem As System.ComponentModel.BackgroundWorker
    Friend WithEvents PayrollToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents QueryAnalyserToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UnitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MBRManagerToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CloseAllFormsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnyDeskToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusProduct As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnCloseAll As System.Windows.Forms.Button
    Friend WithEvents btnCalculator As System.Windows.Forms.Button
    Friend WithEvents btnProduction As System.Windows.Forms.Button
    Friend WithEvents EmployeeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoyaltyCardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TSLiveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VATReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChequeRegisterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BarcodePrintToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents VoucherReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' A second, independent worker; it has its own IsBusy state, so it can run at the same time as
    ''' bwItem.
    ''' </summary>
    Friend WithEvents bwReg As System.ComponentModel.BackgroundWorker
    Friend WithEvents GroupItemToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SoftwareUpdateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Like tmMain, this timer fires on the UI thread, so it can start bwTSL without cross-thread
    ''' calls, provided it first checks that the worker is not still busy.
    ''' </summary>
    Friend WithEvents tmTSL As System.Windows.Forms.Timer
    ''' <summary>
    ''' The same threading rules as bwItem apply: DoWork must hand results to the UI through
    ''' e.Result or ReportProgress instead of setting control properties.
    ''' </summary>
    Friend WithEvents bwTSL As System.ComponentModel.BackgroundWorker
    Friend WithEvents MigrationReportToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnKeyboard As System.Windows.Forms.Button
    Friend WithEvents StockTransferReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenCounterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CloseCounterToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AnalysisReportsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    ''' <summary>
    ''' Dim at class level makes this field Private and starts it at 0. It shares its name with the
    ''' Timer's Tick event but is an ordinary Integer, and if incremented past Integer.MaxValue,
    ''' Visual Basic's default checked arithmetic throws OverflowException.
    ''' </summary>
    Dim Tick As Integer
    ''' <summary>
    ''' Dim at class level makes this field Private, starting at False until code in the class
    ''' assigns it.
    ''' </summary>
    Dim IL As Boolean
End Class
