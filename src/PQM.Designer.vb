Partial Class PQM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PQM))
        Me.cmbQueues = New System.Windows.Forms.ComboBox()
        Me.btnLoadQueues = New System.Windows.Forms.Button()
        Me.QueueTabs = New System.Windows.Forms.TabControl()
        Me.TabPrintQueue = New System.Windows.Forms.TabPage()
        Me.grdPrinterQueue = New System.Windows.Forms.ListView()
        Me.JobID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobSubmitter = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobComputer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobSubmitted = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobPages = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobCopies = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobPriority = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobDuplex = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobColor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.JobComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuPrintQueue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ResumePrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PausePrinterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuPrinterLine = New System.Windows.Forms.ToolStripSeparator()
        Me.ResumeJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PauseJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PrintJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuJobLine = New System.Windows.Forms.ToolStripSeparator()
        Me.AddCommentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabMyQueue = New System.Windows.Forms.TabPage()
        Me.grdMyQueue = New System.Windows.Forms.ListView()
        Me.MyID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyAction = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyName = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyStatus = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyComputer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MySubmitted = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyPages = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyCopies = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MySize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyPriority = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyDuplex = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.MyColor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.mnuMyQueue = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.RemoveJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabPrinter = New System.Windows.Forms.TabPage()
        Me.grpPrinterInfo = New System.Windows.Forms.GroupBox()
        Me.btnPrintProperty = New System.Windows.Forms.Button()
        Me.lblPort = New System.Windows.Forms.Label()
        Me.txtPort = New System.Windows.Forms.TextBox()
        Me.lblDriver = New System.Windows.Forms.Label()
        Me.txtDriver = New System.Windows.Forms.TextBox()
        Me.btnResumePrinter = New System.Windows.Forms.Button()
        Me.btnPausePrinter = New System.Windows.Forms.Button()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.btnTestPage = New System.Windows.Forms.Button()
        Me.lblPages = New System.Windows.Forms.Label()
        Me.txtPages = New System.Windows.Forms.TextBox()
        Me.lblShare = New System.Windows.Forms.Label()
        Me.txtShare = New System.Windows.Forms.TextBox()
        Me.TabCleanup = New System.Windows.Forms.TabPage()
        Me.grpCleanup = New System.Windows.Forms.GroupBox()
        Me.numCleanupLargeSize = New System.Windows.Forms.NumericUpDown()
        Me.chkCleanupLarge = New System.Windows.Forms.CheckBox()
        Me.numCleanupOldTime = New System.Windows.Forms.NumericUpDown()
        Me.chkCleanupOld = New System.Windows.Forms.CheckBox()
        Me.CleanupTime = New System.Windows.Forms.DateTimePicker()
        Me.cmbCleanupMode = New System.Windows.Forms.ComboBox()
        Me.cmbCleanup = New System.Windows.Forms.ComboBox()
        Me.lblCleanupMode = New System.Windows.Forms.Label()
        Me.lblCleanup = New System.Windows.Forms.Label()
        Me.TabPayments = New System.Windows.Forms.TabPage()
        Me.grpPayments = New System.Windows.Forms.GroupBox()
        Me.chkPaymentRoundCash = New System.Windows.Forms.CheckBox()
        Me.chkPaymentRequireCustomer = New System.Windows.Forms.CheckBox()
        Me.txtPaymentsBW = New System.Windows.Forms.TextBox()
        Me.txtPaymentsColor = New System.Windows.Forms.TextBox()
        Me.lblCostBW = New System.Windows.Forms.Label()
        Me.lblCostColor = New System.Windows.Forms.Label()
        Me.cmbPayments = New System.Windows.Forms.ComboBox()
        Me.lblPayments = New System.Windows.Forms.Label()
        Me.StatusStrip = New System.Windows.Forms.StatusStrip()
        Me.ActiveQueue = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ActiveStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ActiveJobs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.QueuedJobs = New System.Windows.Forms.ToolStripStatusLabel()
        Me.MyJob = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusCleanUp = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusPayment = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusPRO = New System.Windows.Forms.ToolStripStatusLabel()
        Me.Disclaimer = New System.Windows.Forms.ToolStripStatusLabel()
        Me.btnLoadJobs = New System.Windows.Forms.Button()
        Me.PrinterMonitorComponent1 = New PrinterQueueWatch.PrinterMonitorComponent(Me.components)
        Me.chkMonitor = New System.Windows.Forms.CheckBox()
        Me.chkAutoQueue = New System.Windows.Forms.CheckBox()
        Me.AutoQueueTimer = New System.Windows.Forms.Timer(Me.components)
        Me.mnuMain = New System.Windows.Forms.MenuStrip()
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.FavoritesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.LicenceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UserSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BackupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RestoreToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SupportToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.WwwtordavexnameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmbServer = New System.Windows.Forms.ComboBox()
        Me.CleanupTimer = New System.Windows.Forms.Timer(Me.components)
        Me.btnLoadServers = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.QueueTabs.SuspendLayout()
        Me.TabPrintQueue.SuspendLayout()
        Me.mnuPrintQueue.SuspendLayout()
        Me.TabMyQueue.SuspendLayout()
        Me.mnuMyQueue.SuspendLayout()
        Me.TabPrinter.SuspendLayout()
        Me.grpPrinterInfo.SuspendLayout()
        Me.TabCleanup.SuspendLayout()
        Me.grpCleanup.SuspendLayout()
        CType(Me.numCleanupLargeSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numCleanupOldTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPayments.SuspendLayout()
        Me.grpPayments.SuspendLayout()
        Me.StatusStrip.SuspendLayout()
        Me.mnuMain.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmbQueues
        '
        Me.cmbQueues.FormattingEnabled = True
        Me.cmbQueues.Location = New System.Drawing.Point(298, 32)
        Me.cmbQueues.MaxDropDownItems = 30
        Me.cmbQueues.Name = "cmbQueues"
        Me.cmbQueues.Size = New System.Drawing.Size(264, 21)
        Me.cmbQueues.TabIndex = 1
        '
        'btnLoadQueues
        '
        Me.btnLoadQueues.BackColor = System.Drawing.Color.Honeydew
        Me.btnLoadQueues.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnLoadQueues.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnLoadQueues.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Navy
        Me.btnLoadQueues.ForeColor = System.Drawing.Color.Black
        Me.btnLoadQueues.Location = New System.Drawing.Point(215, 31)
        Me.btnLoadQueues.Name = "btnLoadQueues"
        Me.btnLoadQueues.Size = New System.Drawing.Size(77, 23)
        Me.btnLoadQueues.TabIndex = 2
        Me.btnLoadQueues.Text = "Find Printers"
        Me.btnLoadQueues.UseVisualStyleBackColor = False
        '
        'QueueTabs
        '
        Me.QueueTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.QueueTabs.Controls.Add(Me.TabPrintQueue)
        Me.QueueTabs.Controls.Add(Me.TabMyQueue)
        Me.QueueTabs.Controls.Add(Me.TabPrinter)
        Me.QueueTabs.Controls.Add(Me.TabCleanup)
        Me.QueueTabs.Controls.Add(Me.TabPayments)
        Me.QueueTabs.Location = New System.Drawing.Point(-2, 61)
        Me.QueueTabs.Name = "QueueTabs"
        Me.QueueTabs.SelectedIndex = 0
        Me.QueueTabs.Size = New System.Drawing.Size(764, 260)
        Me.QueueTabs.TabIndex = 3
        '
        'TabPrintQueue
        '
        Me.TabPrintQueue.BackColor = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.TabPrintQueue.Controls.Add(Me.grdPrinterQueue)
        Me.TabPrintQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabPrintQueue.Name = "TabPrintQueue"
        Me.TabPrintQueue.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPrintQueue.Size = New System.Drawing.Size(756, 234)
        Me.TabPrintQueue.TabIndex = 0
        Me.TabPrintQueue.Text = "Printer Queue"
        '
        'grdPrinterQueue
        '
        Me.grdPrinterQueue.AllowColumnReorder = True
        Me.grdPrinterQueue.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdPrinterQueue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdPrinterQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.JobID, Me.JobName, Me.JobStatus, Me.JobSubmitter, Me.JobComputer, Me.JobSubmitted, Me.JobPages, Me.JobCopies, Me.JobSize, Me.JobPriority, Me.JobDuplex, Me.JobColor, Me.JobComment})
        Me.grdPrinterQueue.ContextMenuStrip = Me.mnuPrintQueue
        Me.grdPrinterQueue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdPrinterQueue.FullRowSelect = True
        Me.grdPrinterQueue.GridLines = True
        Me.grdPrinterQueue.Location = New System.Drawing.Point(3, 3)
        Me.grdPrinterQueue.Name = "grdPrinterQueue"
        Me.grdPrinterQueue.Size = New System.Drawing.Size(750, 228)
        Me.grdPrinterQueue.TabIndex = 0
        Me.grdPrinterQueue.UseCompatibleStateImageBehavior = False
        Me.grdPrinterQueue.View = System.Windows.Forms.View.Details
        '
        'JobID
        '
        Me.JobID.Text = "ID"
        Me.JobID.Width = 30
        '
        'JobName
        '
        Me.JobName.Text = "Job Name"
        Me.JobName.Width = 180
        '
        'JobStatus
        '
        Me.JobStatus.Text = "Status"
        '
        'JobSubmitter
        '
        Me.JobSubmitter.Text = "User"
        '
        'JobComputer
        '
        Me.JobComputer.Text = "Computer"
        Me.JobComputer.Width = 80
        '
        'JobSubmitted
        '
        Me.JobSubmitted.Text = "Submitted"
        Me.JobSubmitted.Width = 140
        '
        'JobPages
        '
        Me.JobPages.Text = "Pages"
        '
        'JobCopies
        '
        Me.JobCopies.Text = "Copies"
        '
        'JobSize
        '
        Me.JobSize.Text = "Size (MB)"
        '
        'JobPriority
        '
        Me.JobPriority.Text = "Priority"
        '
        'JobDuplex
        '
        Me.JobDuplex.Text = "Duplex"
        '
        'JobColor
        '
        Me.JobColor.Text = "Color"
        '
        'JobComment
        '
        Me.JobComment.Text = "Comment"
        Me.JobComment.Width = 120
        '
        'mnuPrintQueue
        '
        Me.mnuPrintQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResumePrinterToolStripMenuItem, Me.PausePrinterToolStripMenuItem, Me.ToolStripMenuPrinterLine, Me.ResumeJobToolStripMenuItem, Me.PauseJobToolStripMenuItem, Me.PrintJobToolStripMenuItem, Me.DeleteJobToolStripMenuItem, Me.ToolStripMenuJobLine, Me.AddCommentToolStripMenuItem})
        Me.mnuPrintQueue.Name = "mnuPrintQueue"
        Me.mnuPrintQueue.Size = New System.Drawing.Size(155, 170)
        Me.mnuPrintQueue.Text = "Printer Queue"
        '
        'ResumePrinterToolStripMenuItem
        '
        Me.ResumePrinterToolStripMenuItem.Name = "ResumePrinterToolStripMenuItem"
        Me.ResumePrinterToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ResumePrinterToolStripMenuItem.Text = "Resume Printer"
        '
        'PausePrinterToolStripMenuItem
        '
        Me.PausePrinterToolStripMenuItem.Name = "PausePrinterToolStripMenuItem"
        Me.PausePrinterToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PausePrinterToolStripMenuItem.Text = "Pause Printer"
        '
        'ToolStripMenuPrinterLine
        '
        Me.ToolStripMenuPrinterLine.Name = "ToolStripMenuPrinterLine"
        Me.ToolStripMenuPrinterLine.Size = New System.Drawing.Size(151, 6)
        '
        'ResumeJobToolStripMenuItem
        '
        Me.ResumeJobToolStripMenuItem.AutoToolTip = True
        Me.ResumeJobToolStripMenuItem.Name = "ResumeJobToolStripMenuItem"
        Me.ResumeJobToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.ResumeJobToolStripMenuItem.Text = "Resume Job"
        Me.ResumeJobToolStripMenuItem.ToolTipText = "Resumes Selected Jobs"
        '
        'PauseJobToolStripMenuItem
        '
        Me.PauseJobToolStripMenuItem.AutoToolTip = True
        Me.PauseJobToolStripMenuItem.Name = "PauseJobToolStripMenuItem"
        Me.PauseJobToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PauseJobToolStripMenuItem.Text = "Pause Job"
        Me.PauseJobToolStripMenuItem.ToolTipText = "Pauses Selected Jobs"
        '
        'PrintJobToolStripMenuItem
        '
        Me.PrintJobToolStripMenuItem.AutoToolTip = True
        Me.PrintJobToolStripMenuItem.Name = "PrintJobToolStripMenuItem"
        Me.PrintJobToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.PrintJobToolStripMenuItem.Text = "Print Job"
        Me.PrintJobToolStripMenuItem.ToolTipText = "Prints Selected Jobs"
        Me.PrintJobToolStripMenuItem.Visible = False
        '
        'DeleteJobToolStripMenuItem
        '
        Me.DeleteJobToolStripMenuItem.AutoToolTip = True
        Me.DeleteJobToolStripMenuItem.Name = "DeleteJobToolStripMenuItem"
        Me.DeleteJobToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.DeleteJobToolStripMenuItem.Text = "Delete Job"
        Me.DeleteJobToolStripMenuItem.ToolTipText = "Deletes Selected Jobs"
        '
        'ToolStripMenuJobLine
        '
        Me.ToolStripMenuJobLine.Name = "ToolStripMenuJobLine"
        Me.ToolStripMenuJobLine.Size = New System.Drawing.Size(151, 6)
        '
        'AddCommentToolStripMenuItem
        '
        Me.AddCommentToolStripMenuItem.AutoToolTip = True
        Me.AddCommentToolStripMenuItem.Name = "AddCommentToolStripMenuItem"
        Me.AddCommentToolStripMenuItem.Size = New System.Drawing.Size(154, 22)
        Me.AddCommentToolStripMenuItem.Text = "Add Comment"
        Me.AddCommentToolStripMenuItem.ToolTipText = "Add Comments to Selected Jobs"
        '
        'TabMyQueue
        '
        Me.TabMyQueue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(82, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.TabMyQueue.Controls.Add(Me.grdMyQueue)
        Me.TabMyQueue.Location = New System.Drawing.Point(4, 22)
        Me.TabMyQueue.Name = "TabMyQueue"
        Me.TabMyQueue.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMyQueue.Size = New System.Drawing.Size(756, 234)
        Me.TabMyQueue.TabIndex = 1
        Me.TabMyQueue.Text = "My Queue"
        '
        'grdMyQueue
        '
        Me.grdMyQueue.AllowColumnReorder = True
        Me.grdMyQueue.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grdMyQueue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grdMyQueue.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.MyID, Me.MyAction, Me.MyName, Me.MyStatus, Me.MyUser, Me.MyComputer, Me.MySubmitted, Me.MyPages, Me.MyCopies, Me.MySize, Me.MyPriority, Me.MyDuplex, Me.MyColor})
        Me.grdMyQueue.ContextMenuStrip = Me.mnuMyQueue
        Me.grdMyQueue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grdMyQueue.FullRowSelect = True
        Me.grdMyQueue.GridLines = True
        Me.grdMyQueue.Location = New System.Drawing.Point(3, 3)
        Me.grdMyQueue.Name = "grdMyQueue"
        Me.grdMyQueue.Size = New System.Drawing.Size(750, 228)
        Me.grdMyQueue.TabIndex = 1
        Me.grdMyQueue.UseCompatibleStateImageBehavior = False
        Me.grdMyQueue.View = System.Windows.Forms.View.Details
        '
        'MyID
        '
        Me.MyID.Text = "ID"
        Me.MyID.Width = 30
        '
        'MyAction
        '
        Me.MyAction.Text = "Action"
        '
        'MyName
        '
        Me.MyName.Text = "Job Name"
        Me.MyName.Width = 180
        '
        'MyStatus
        '
        Me.MyStatus.Text = "Status"
        '
        'MyUser
        '
        Me.MyUser.Text = "User"
        '
        'MyComputer
        '
        Me.MyComputer.Text = "Computer"
        Me.MyComputer.Width = 80
        '
        'MySubmitted
        '
        Me.MySubmitted.Text = "Submitted"
        Me.MySubmitted.Width = 140
        '
        'MyPages
        '
        Me.MyPages.Text = "Pages"
        '
        'MyCopies
        '
        Me.MyCopies.Text = "Copies"
        '
        'MySize
        '
        Me.MySize.Text = "Size (MB)"
        '
        'MyPriority
        '
        Me.MyPriority.Text = "Priority"
        '
        'MyDuplex
        '
        Me.MyDuplex.Text = "Duplex"
        '
        'MyColor
        '
        Me.MyColor.Text = "Color"
        '
        'mnuMyQueue
        '
        Me.mnuMyQueue.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RemoveJobToolStripMenuItem})
        Me.mnuMyQueue.Name = "mnuMyQueue"
        Me.mnuMyQueue.Size = New System.Drawing.Size(139, 26)
        '
        'RemoveJobToolStripMenuItem
        '
        Me.RemoveJobToolStripMenuItem.AutoToolTip = True
        Me.RemoveJobToolStripMenuItem.Name = "RemoveJobToolStripMenuItem"
        Me.RemoveJobToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.RemoveJobToolStripMenuItem.Text = "Remove Job"
        Me.RemoveJobToolStripMenuItem.ToolTipText = "Removes Selected Jobs from My Queue"
        '
        'TabPrinter
        '
        Me.TabPrinter.BackColor = System.Drawing.Color.White
        Me.TabPrinter.Controls.Add(Me.grpPrinterInfo)
        Me.TabPrinter.Location = New System.Drawing.Point(4, 22)
        Me.TabPrinter.Name = "TabPrinter"
        Me.TabPrinter.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPrinter.Size = New System.Drawing.Size(756, 234)
        Me.TabPrinter.TabIndex = 2
        Me.TabPrinter.Text = "Printer Info"
        '
        'grpPrinterInfo
        '
        Me.grpPrinterInfo.BackColor = System.Drawing.Color.Transparent
        Me.grpPrinterInfo.Controls.Add(Me.btnPrintProperty)
        Me.grpPrinterInfo.Controls.Add(Me.lblPort)
        Me.grpPrinterInfo.Controls.Add(Me.txtPort)
        Me.grpPrinterInfo.Controls.Add(Me.lblDriver)
        Me.grpPrinterInfo.Controls.Add(Me.txtDriver)
        Me.grpPrinterInfo.Controls.Add(Me.btnResumePrinter)
        Me.grpPrinterInfo.Controls.Add(Me.btnPausePrinter)
        Me.grpPrinterInfo.Controls.Add(Me.lblComment)
        Me.grpPrinterInfo.Controls.Add(Me.lblLocation)
        Me.grpPrinterInfo.Controls.Add(Me.txtComment)
        Me.grpPrinterInfo.Controls.Add(Me.txtLocation)
        Me.grpPrinterInfo.Controls.Add(Me.btnTestPage)
        Me.grpPrinterInfo.Controls.Add(Me.lblPages)
        Me.grpPrinterInfo.Controls.Add(Me.txtPages)
        Me.grpPrinterInfo.Controls.Add(Me.lblShare)
        Me.grpPrinterInfo.Controls.Add(Me.txtShare)
        Me.grpPrinterInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPrinterInfo.Enabled = False
        Me.grpPrinterInfo.Location = New System.Drawing.Point(3, 3)
        Me.grpPrinterInfo.Name = "grpPrinterInfo"
        Me.grpPrinterInfo.Size = New System.Drawing.Size(750, 228)
        Me.grpPrinterInfo.TabIndex = 20
        Me.grpPrinterInfo.TabStop = False
        '
        'btnPrintProperty
        '
        Me.btnPrintProperty.BackColor = System.Drawing.Color.Gainsboro
        Me.btnPrintProperty.Location = New System.Drawing.Point(449, 51)
        Me.btnPrintProperty.Name = "btnPrintProperty"
        Me.btnPrintProperty.Size = New System.Drawing.Size(104, 23)
        Me.btnPrintProperty.TabIndex = 35
        Me.btnPrintProperty.Text = "Properties"
        Me.btnPrintProperty.UseVisualStyleBackColor = False
        '
        'lblPort
        '
        Me.lblPort.AutoSize = True
        Me.lblPort.Location = New System.Drawing.Point(5, 153)
        Me.lblPort.Name = "lblPort"
        Me.lblPort.Size = New System.Drawing.Size(26, 13)
        Me.lblPort.TabIndex = 34
        Me.lblPort.Text = "Port"
        '
        'txtPort
        '
        Me.txtPort.Enabled = False
        Me.txtPort.Location = New System.Drawing.Point(79, 150)
        Me.txtPort.Name = "txtPort"
        Me.txtPort.Size = New System.Drawing.Size(307, 20)
        Me.txtPort.TabIndex = 33
        '
        'lblDriver
        '
        Me.lblDriver.AutoSize = True
        Me.lblDriver.Location = New System.Drawing.Point(5, 127)
        Me.lblDriver.Name = "lblDriver"
        Me.lblDriver.Size = New System.Drawing.Size(35, 13)
        Me.lblDriver.TabIndex = 32
        Me.lblDriver.Text = "Driver"
        '
        'txtDriver
        '
        Me.txtDriver.Enabled = False
        Me.txtDriver.Location = New System.Drawing.Point(79, 124)
        Me.txtDriver.Name = "txtDriver"
        Me.txtDriver.Size = New System.Drawing.Size(307, 20)
        Me.txtDriver.TabIndex = 31
        '
        'btnResumePrinter
        '
        Me.btnResumePrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnResumePrinter.Location = New System.Drawing.Point(449, 109)
        Me.btnResumePrinter.Name = "btnResumePrinter"
        Me.btnResumePrinter.Size = New System.Drawing.Size(104, 23)
        Me.btnResumePrinter.TabIndex = 30
        Me.btnResumePrinter.Text = "Resume Printer"
        Me.btnResumePrinter.UseVisualStyleBackColor = False
        '
        'btnPausePrinter
        '
        Me.btnPausePrinter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPausePrinter.Location = New System.Drawing.Point(449, 80)
        Me.btnPausePrinter.Name = "btnPausePrinter"
        Me.btnPausePrinter.Size = New System.Drawing.Size(104, 23)
        Me.btnPausePrinter.TabIndex = 29
        Me.btnPausePrinter.Text = "Pause Printer"
        Me.btnPausePrinter.UseVisualStyleBackColor = False
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(5, 101)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Size = New System.Drawing.Size(51, 13)
        Me.lblComment.TabIndex = 28
        Me.lblComment.Text = "Comment"
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Location = New System.Drawing.Point(5, 75)
        Me.lblLocation.Name = "lblLocation"
        Me.lblLocation.Size = New System.Drawing.Size(48, 13)
        Me.lblLocation.TabIndex = 27
        Me.lblLocation.Text = "Location"
        '
        'txtComment
        '
        Me.txtComment.Enabled = False
        Me.txtComment.Location = New System.Drawing.Point(79, 98)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(307, 20)
        Me.txtComment.TabIndex = 26
        '
        'txtLocation
        '
        Me.txtLocation.Enabled = False
        Me.txtLocation.Location = New System.Drawing.Point(79, 72)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.Size = New System.Drawing.Size(307, 20)
        Me.txtLocation.TabIndex = 25
        '
        'btnTestPage
        '
        Me.btnTestPage.BackColor = System.Drawing.Color.Gainsboro
        Me.btnTestPage.Location = New System.Drawing.Point(449, 22)
        Me.btnTestPage.Name = "btnTestPage"
        Me.btnTestPage.Size = New System.Drawing.Size(104, 23)
        Me.btnTestPage.TabIndex = 24
        Me.btnTestPage.Text = "Print Test Page"
        Me.btnTestPage.UseVisualStyleBackColor = False
        '
        'lblPages
        '
        Me.lblPages.AutoSize = True
        Me.lblPages.Location = New System.Drawing.Point(5, 49)
        Me.lblPages.Name = "lblPages"
        Me.lblPages.Size = New System.Drawing.Size(117, 13)
        Me.lblPages.TabIndex = 23
        Me.lblPages.Text = "Average Pages/Minute"
        '
        'txtPages
        '
        Me.txtPages.Enabled = False
        Me.txtPages.Location = New System.Drawing.Point(144, 45)
        Me.txtPages.Name = "txtPages"
        Me.txtPages.Size = New System.Drawing.Size(242, 20)
        Me.txtPages.TabIndex = 22
        '
        'lblShare
        '
        Me.lblShare.AutoSize = True
        Me.lblShare.Location = New System.Drawing.Point(5, 22)
        Me.lblShare.Name = "lblShare"
        Me.lblShare.Size = New System.Drawing.Size(68, 13)
        Me.lblShare.TabIndex = 21
        Me.lblShare.Text = "Printer Share"
        '
        'txtShare
        '
        Me.txtShare.Enabled = False
        Me.txtShare.Location = New System.Drawing.Point(79, 19)
        Me.txtShare.Name = "txtShare"
        Me.txtShare.Size = New System.Drawing.Size(307, 20)
        Me.txtShare.TabIndex = 20
        '
        'TabCleanup
        '
        Me.TabCleanup.Controls.Add(Me.grpCleanup)
        Me.TabCleanup.Location = New System.Drawing.Point(4, 22)
        Me.TabCleanup.Name = "TabCleanup"
        Me.TabCleanup.Padding = New System.Windows.Forms.Padding(3)
        Me.TabCleanup.Size = New System.Drawing.Size(756, 234)
        Me.TabCleanup.TabIndex = 3
        Me.TabCleanup.Text = "Cleanup"
        Me.TabCleanup.UseVisualStyleBackColor = True
        '
        'grpCleanup
        '
        Me.grpCleanup.Controls.Add(Me.numCleanupLargeSize)
        Me.grpCleanup.Controls.Add(Me.chkCleanupLarge)
        Me.grpCleanup.Controls.Add(Me.numCleanupOldTime)
        Me.grpCleanup.Controls.Add(Me.chkCleanupOld)
        Me.grpCleanup.Controls.Add(Me.CleanupTime)
        Me.grpCleanup.Controls.Add(Me.cmbCleanupMode)
        Me.grpCleanup.Controls.Add(Me.cmbCleanup)
        Me.grpCleanup.Controls.Add(Me.lblCleanupMode)
        Me.grpCleanup.Controls.Add(Me.lblCleanup)
        Me.grpCleanup.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpCleanup.Enabled = False
        Me.grpCleanup.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpCleanup.Location = New System.Drawing.Point(3, 3)
        Me.grpCleanup.Margin = New System.Windows.Forms.Padding(0)
        Me.grpCleanup.Name = "grpCleanup"
        Me.grpCleanup.Padding = New System.Windows.Forms.Padding(0)
        Me.grpCleanup.Size = New System.Drawing.Size(750, 228)
        Me.grpCleanup.TabIndex = 1
        Me.grpCleanup.TabStop = False
        '
        'numCleanupLargeSize
        '
        Me.numCleanupLargeSize.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numCleanupLargeSize.Location = New System.Drawing.Point(127, 95)
        Me.numCleanupLargeSize.Name = "numCleanupLargeSize"
        Me.numCleanupLargeSize.Size = New System.Drawing.Size(46, 20)
        Me.numCleanupLargeSize.TabIndex = 31
        Me.numCleanupLargeSize.Visible = False
        '
        'chkCleanupLarge
        '
        Me.chkCleanupLarge.AutoSize = True
        Me.chkCleanupLarge.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkCleanupLarge.Location = New System.Drawing.Point(10, 95)
        Me.chkCleanupLarge.Name = "chkCleanupLarge"
        Me.chkCleanupLarge.Size = New System.Drawing.Size(96, 17)
        Me.chkCleanupLarge.TabIndex = 30
        Me.chkCleanupLarge.Text = "Larger than MB"
        Me.chkCleanupLarge.UseVisualStyleBackColor = True
        Me.chkCleanupLarge.Visible = False
        '
        'numCleanupOldTime
        '
        Me.numCleanupOldTime.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numCleanupOldTime.Location = New System.Drawing.Point(127, 72)
        Me.numCleanupOldTime.Name = "numCleanupOldTime"
        Me.numCleanupOldTime.Size = New System.Drawing.Size(46, 20)
        Me.numCleanupOldTime.TabIndex = 29
        Me.numCleanupOldTime.Visible = False
        '
        'chkCleanupOld
        '
        Me.chkCleanupOld.AutoSize = True
        Me.chkCleanupOld.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkCleanupOld.Location = New System.Drawing.Point(10, 72)
        Me.chkCleanupOld.Name = "chkCleanupOld"
        Me.chkCleanupOld.Size = New System.Drawing.Size(111, 17)
        Me.chkCleanupOld.TabIndex = 28
        Me.chkCleanupOld.Text = "Older than minutes"
        Me.chkCleanupOld.UseVisualStyleBackColor = True
        Me.chkCleanupOld.Visible = False
        '
        'CleanupTime
        '
        Me.CleanupTime.CustomFormat = "hh:mm tt"
        Me.CleanupTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.CleanupTime.Location = New System.Drawing.Point(218, 17)
        Me.CleanupTime.Name = "CleanupTime"
        Me.CleanupTime.ShowUpDown = True
        Me.CleanupTime.Size = New System.Drawing.Size(77, 20)
        Me.CleanupTime.TabIndex = 27
        Me.CleanupTime.Value = New Date(2014, 6, 29, 12, 0, 0, 0)
        Me.CleanupTime.Visible = False
        '
        'cmbCleanupMode
        '
        Me.cmbCleanupMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCleanupMode.FormattingEnabled = True
        Me.cmbCleanupMode.Items.AddRange(New Object() {"Delete", "Print"})
        Me.cmbCleanupMode.Location = New System.Drawing.Point(91, 43)
        Me.cmbCleanupMode.Name = "cmbCleanupMode"
        Me.cmbCleanupMode.Size = New System.Drawing.Size(121, 21)
        Me.cmbCleanupMode.TabIndex = 26
        '
        'cmbCleanup
        '
        Me.cmbCleanup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbCleanup.FormattingEnabled = True
        Me.cmbCleanup.Items.AddRange(New Object() {"Off", "Timed", "Automatic"})
        Me.cmbCleanup.Location = New System.Drawing.Point(91, 16)
        Me.cmbCleanup.Name = "cmbCleanup"
        Me.cmbCleanup.Size = New System.Drawing.Size(121, 21)
        Me.cmbCleanup.TabIndex = 25
        '
        'lblCleanupMode
        '
        Me.lblCleanupMode.AutoSize = True
        Me.lblCleanupMode.Location = New System.Drawing.Point(7, 46)
        Me.lblCleanupMode.Name = "lblCleanupMode"
        Me.lblCleanupMode.Size = New System.Drawing.Size(76, 13)
        Me.lblCleanupMode.TabIndex = 24
        Me.lblCleanupMode.Text = "Cleanup Mode"
        '
        'lblCleanup
        '
        Me.lblCleanup.AutoSize = True
        Me.lblCleanup.Location = New System.Drawing.Point(7, 19)
        Me.lblCleanup.Name = "lblCleanup"
        Me.lblCleanup.Size = New System.Drawing.Size(46, 13)
        Me.lblCleanup.TabIndex = 22
        Me.lblCleanup.Text = "Cleanup"
        '
        'TabPayments
        '
        Me.TabPayments.BackColor = System.Drawing.Color.White
        Me.TabPayments.Controls.Add(Me.grpPayments)
        Me.TabPayments.Location = New System.Drawing.Point(4, 22)
        Me.TabPayments.Name = "TabPayments"
        Me.TabPayments.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPayments.Size = New System.Drawing.Size(756, 234)
        Me.TabPayments.TabIndex = 4
        Me.TabPayments.Text = "Payments"
        '
        'grpPayments
        '
        Me.grpPayments.Controls.Add(Me.chkPaymentRoundCash)
        Me.grpPayments.Controls.Add(Me.chkPaymentRequireCustomer)
        Me.grpPayments.Controls.Add(Me.txtPaymentsBW)
        Me.grpPayments.Controls.Add(Me.txtPaymentsColor)
        Me.grpPayments.Controls.Add(Me.lblCostBW)
        Me.grpPayments.Controls.Add(Me.lblCostColor)
        Me.grpPayments.Controls.Add(Me.cmbPayments)
        Me.grpPayments.Controls.Add(Me.lblPayments)
        Me.grpPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.grpPayments.Enabled = False
        Me.grpPayments.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.grpPayments.Location = New System.Drawing.Point(3, 3)
        Me.grpPayments.Name = "grpPayments"
        Me.grpPayments.Size = New System.Drawing.Size(750, 228)
        Me.grpPayments.TabIndex = 1
        Me.grpPayments.TabStop = False
        '
        'chkPaymentRoundCash
        '
        Me.chkPaymentRoundCash.AutoSize = True
        Me.chkPaymentRoundCash.Location = New System.Drawing.Point(91, 100)
        Me.chkPaymentRoundCash.Name = "chkPaymentRoundCash"
        Me.chkPaymentRoundCash.Size = New System.Drawing.Size(112, 17)
        Me.chkPaymentRoundCash.TabIndex = 34
        Me.chkPaymentRoundCash.Text = "Round Cash to 5c"
        Me.chkPaymentRoundCash.UseVisualStyleBackColor = True
        '
        'chkPaymentRequireCustomer
        '
        Me.chkPaymentRequireCustomer.AutoSize = True
        Me.chkPaymentRequireCustomer.Location = New System.Drawing.Point(91, 123)
        Me.chkPaymentRequireCustomer.Name = "chkPaymentRequireCustomer"
        Me.chkPaymentRequireCustomer.Size = New System.Drawing.Size(110, 17)
        Me.chkPaymentRequireCustomer.TabIndex = 33
        Me.chkPaymentRequireCustomer.Text = "Require Customer"
        Me.chkPaymentRequireCustomer.UseVisualStyleBackColor = True
        '
        'txtPaymentsBW
        '
        Me.txtPaymentsBW.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPaymentsBW.Location = New System.Drawing.Point(91, 69)
        Me.txtPaymentsBW.Name = "txtPaymentsBW"
        Me.txtPaymentsBW.Size = New System.Drawing.Size(121, 20)
        Me.txtPaymentsBW.TabIndex = 32
        Me.txtPaymentsBW.Text = "0.00"
        Me.txtPaymentsBW.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymentsBW.Visible = False
        '
        'txtPaymentsColor
        '
        Me.txtPaymentsColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPaymentsColor.Location = New System.Drawing.Point(91, 43)
        Me.txtPaymentsColor.Name = "txtPaymentsColor"
        Me.txtPaymentsColor.Size = New System.Drawing.Size(121, 20)
        Me.txtPaymentsColor.TabIndex = 31
        Me.txtPaymentsColor.Text = "0.00"
        Me.txtPaymentsColor.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtPaymentsColor.Visible = False
        '
        'lblCostBW
        '
        Me.lblCostBW.AutoSize = True
        Me.lblCostBW.Location = New System.Drawing.Point(7, 71)
        Me.lblCostBW.Name = "lblCostBW"
        Me.lblCostBW.Size = New System.Drawing.Size(54, 13)
        Me.lblCostBW.TabIndex = 30
        Me.lblCostBW.Text = "Greyscale"
        Me.lblCostBW.Visible = False
        '
        'lblCostColor
        '
        Me.lblCostColor.AutoSize = True
        Me.lblCostColor.Location = New System.Drawing.Point(7, 45)
        Me.lblCostColor.Name = "lblCostColor"
        Me.lblCostColor.Size = New System.Drawing.Size(31, 13)
        Me.lblCostColor.TabIndex = 29
        Me.lblCostColor.Text = "Color"
        Me.lblCostColor.Visible = False
        '
        'cmbPayments
        '
        Me.cmbPayments.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPayments.FormattingEnabled = True
        Me.cmbPayments.Items.AddRange(New Object() {"Off", "Paper Used", "Pages Printed"})
        Me.cmbPayments.Location = New System.Drawing.Point(91, 16)
        Me.cmbPayments.Name = "cmbPayments"
        Me.cmbPayments.Size = New System.Drawing.Size(121, 21)
        Me.cmbPayments.TabIndex = 28
        '
        'lblPayments
        '
        Me.lblPayments.AutoSize = True
        Me.lblPayments.Location = New System.Drawing.Point(7, 19)
        Me.lblPayments.Name = "lblPayments"
        Me.lblPayments.Size = New System.Drawing.Size(53, 13)
        Me.lblPayments.TabIndex = 27
        Me.lblPayments.Text = "Payments"
        '
        'StatusStrip
        '
        Me.StatusStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ActiveQueue, Me.ActiveStatus, Me.ActiveJobs, Me.QueuedJobs, Me.MyJob, Me.ToolStripStatusCleanUp, Me.ToolStripStatusPayment, Me.ToolStripStatusPRO, Me.Disclaimer})
        Me.StatusStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.StatusStrip.Location = New System.Drawing.Point(0, 322)
        Me.StatusStrip.Name = "StatusStrip"
        Me.StatusStrip.Size = New System.Drawing.Size(759, 24)
        Me.StatusStrip.TabIndex = 4
        Me.StatusStrip.Text = "Toolbar"
        '
        'ActiveQueue
        '
        Me.ActiveQueue.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ActiveQueue.Name = "ActiveQueue"
        Me.ActiveQueue.Size = New System.Drawing.Size(4, 19)
        Me.ActiveQueue.Spring = True
        '
        'ActiveStatus
        '
        Me.ActiveStatus.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ActiveStatus.Name = "ActiveStatus"
        Me.ActiveStatus.Size = New System.Drawing.Size(4, 19)
        Me.ActiveStatus.Spring = True
        '
        'ActiveJobs
        '
        Me.ActiveJobs.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ActiveJobs.Name = "ActiveJobs"
        Me.ActiveJobs.Size = New System.Drawing.Size(46, 19)
        Me.ActiveJobs.Spring = True
        Me.ActiveJobs.Text = "Jobs: 0"
        '
        'QueuedJobs
        '
        Me.QueuedJobs.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.QueuedJobs.Name = "QueuedJobs"
        Me.QueuedJobs.Size = New System.Drawing.Size(65, 19)
        Me.QueuedJobs.Text = "Queued: 0"
        '
        'MyJob
        '
        Me.MyJob.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.MyJob.Font = New System.Drawing.Font("Segoe UI", 9.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle))
        Me.MyJob.ForeColor = System.Drawing.Color.Blue
        Me.MyJob.Name = "MyJob"
        Me.MyJob.Size = New System.Drawing.Size(4, 19)
        '
        'ToolStripStatusCleanUp
        '
        Me.ToolStripStatusCleanUp.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusCleanUp.Name = "ToolStripStatusCleanUp"
        Me.ToolStripStatusCleanUp.Size = New System.Drawing.Size(90, 19)
        Me.ToolStripStatusCleanUp.Text = "Cleanup: None"
        Me.ToolStripStatusCleanUp.Visible = False
        '
        'ToolStripStatusPayment
        '
        Me.ToolStripStatusPayment.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusPayment.Name = "ToolStripStatusPayment"
        Me.ToolStripStatusPayment.Size = New System.Drawing.Size(98, 19)
        Me.ToolStripStatusPayment.Text = "Payments: None"
        Me.ToolStripStatusPayment.Visible = False
        '
        'ToolStripStatusPRO
        '
        Me.ToolStripStatusPRO.BorderSides = System.Windows.Forms.ToolStripStatusLabelBorderSides.All
        Me.ToolStripStatusPRO.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.ToolStripStatusPRO.ForeColor = System.Drawing.Color.Red
        Me.ToolStripStatusPRO.Name = "ToolStripStatusPRO"
        Me.ToolStripStatusPRO.Size = New System.Drawing.Size(35, 19)
        Me.ToolStripStatusPRO.Text = "PRO"
        Me.ToolStripStatusPRO.Visible = False
        '
        'Disclaimer
        '
        Me.Disclaimer.Name = "Disclaimer"
        Me.Disclaimer.Size = New System.Drawing.Size(0, 19)
        '
        'btnLoadJobs
        '
        Me.btnLoadJobs.BackColor = System.Drawing.Color.Ivory
        Me.btnLoadJobs.Location = New System.Drawing.Point(568, 32)
        Me.btnLoadJobs.Name = "btnLoadJobs"
        Me.btnLoadJobs.Size = New System.Drawing.Size(15, 23)
        Me.btnLoadJobs.TabIndex = 5
        Me.btnLoadJobs.Text = "Load Queue"
        Me.btnLoadJobs.UseVisualStyleBackColor = False
        Me.btnLoadJobs.Visible = False
        '
        'chkMonitor
        '
        Me.chkMonitor.AutoSize = True
        Me.chkMonitor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkMonitor.Location = New System.Drawing.Point(592, 35)
        Me.chkMonitor.Name = "chkMonitor"
        Me.chkMonitor.Size = New System.Drawing.Size(58, 17)
        Me.chkMonitor.TabIndex = 6
        Me.chkMonitor.Text = "Monitor"
        Me.chkMonitor.UseVisualStyleBackColor = True
        '
        'chkAutoQueue
        '
        Me.chkAutoQueue.AutoSize = True
        Me.chkAutoQueue.Enabled = False
        Me.chkAutoQueue.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.chkAutoQueue.Location = New System.Drawing.Point(659, 35)
        Me.chkAutoQueue.Name = "chkAutoQueue"
        Me.chkAutoQueue.Size = New System.Drawing.Size(77, 17)
        Me.chkAutoQueue.TabIndex = 7
        Me.chkAutoQueue.Text = "AutoQueue"
        Me.chkAutoQueue.UseVisualStyleBackColor = True
        '
        'AutoQueueTimer
        '
        Me.AutoQueueTimer.Interval = 500
        '
        'mnuMain
        '
        Me.mnuMain.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.FavoritesToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.SettingsToolStripMenuItem, Me.HelpToolStripMenuItem})
        Me.mnuMain.Location = New System.Drawing.Point(0, 0)
        Me.mnuMain.Name = "mnuMain"
        Me.mnuMain.Size = New System.Drawing.Size(759, 24)
        Me.mnuMain.TabIndex = 8
        Me.mnuMain.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "File"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(130, 6)
        Me.ToolStripMenuItem1.Visible = False
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.X), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(133, 22)
        Me.ExitToolStripMenuItem.Text = "Exit"
        '
        'FavoritesToolStripMenuItem
        '
        Me.FavoritesToolStripMenuItem.Name = "FavoritesToolStripMenuItem"
        Me.FavoritesToolStripMenuItem.Size = New System.Drawing.Size(66, 20)
        Me.FavoritesToolStripMenuItem.Text = "Favorites"
        '
        'ReportsToolStripMenuItem
        '
        Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
        Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(59, 20)
        Me.ReportsToolStripMenuItem.Text = "Reports"
        '
        'SettingsToolStripMenuItem
        '
        Me.SettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.LicenceToolStripMenuItem, Me.DatabaseToolStripMenuItem, Me.UserSettingsToolStripMenuItem})
        Me.SettingsToolStripMenuItem.Name = "SettingsToolStripMenuItem"
        Me.SettingsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
        Me.SettingsToolStripMenuItem.Text = "Settings"
        '
        'LicenceToolStripMenuItem
        '
        Me.LicenceToolStripMenuItem.Name = "LicenceToolStripMenuItem"
        Me.LicenceToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L), System.Windows.Forms.Keys)
        Me.LicenceToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.LicenceToolStripMenuItem.Text = "Licence"
        '
        'DatabaseToolStripMenuItem
        '
        Me.DatabaseToolStripMenuItem.Name = "DatabaseToolStripMenuItem"
        Me.DatabaseToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D), System.Windows.Forms.Keys)
        Me.DatabaseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.DatabaseToolStripMenuItem.Text = "Database"
        '
        'UserSettingsToolStripMenuItem
        '
        Me.UserSettingsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BackupToolStripMenuItem, Me.RestoreToolStripMenuItem})
        Me.UserSettingsToolStripMenuItem.Name = "UserSettingsToolStripMenuItem"
        Me.UserSettingsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
        Me.UserSettingsToolStripMenuItem.Text = "Application Settings"
        '
        'BackupToolStripMenuItem
        '
        Me.BackupToolStripMenuItem.Name = "BackupToolStripMenuItem"
        Me.BackupToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.BackupToolStripMenuItem.Text = "Backup"
        '
        'RestoreToolStripMenuItem
        '
        Me.RestoreToolStripMenuItem.Name = "RestoreToolStripMenuItem"
        Me.RestoreToolStripMenuItem.Size = New System.Drawing.Size(113, 22)
        Me.RestoreToolStripMenuItem.Text = "Restore"
        '
        'HelpToolStripMenuItem
        '
        Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SupportToolStripMenuItem1, Me.DocumentationToolStripMenuItem, Me.WwwtordavexnameToolStripMenuItem})
        Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
        Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.HelpToolStripMenuItem.Text = "Help"
        '
        'SupportToolStripMenuItem1
        '
        Me.SupportToolStripMenuItem1.Name = "SupportToolStripMenuItem1"
        Me.SupportToolStripMenuItem1.ShortcutKeys = System.Windows.Forms.Keys.F1
        Me.SupportToolStripMenuItem1.Size = New System.Drawing.Size(209, 22)
        Me.SupportToolStripMenuItem1.Text = "Support"
        '
        'DocumentationToolStripMenuItem
        '
        Me.DocumentationToolStripMenuItem.Name = "DocumentationToolStripMenuItem"
        Me.DocumentationToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.DocumentationToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.DocumentationToolStripMenuItem.Text = "Documentation"
        '
        'WwwtordavexnameToolStripMenuItem
        '
        Me.WwwtordavexnameToolStripMenuItem.Name = "WwwtordavexnameToolStripMenuItem"
        Me.WwwtordavexnameToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F3
        Me.WwwtordavexnameToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
        Me.WwwtordavexnameToolStripMenuItem.Text = "www.vendor.example"
        '
        'cmbServer
        '
        Me.cmbServer.FormattingEnabled = True
        Me.cmbServer.Location = New System.Drawing.Point(88, 32)
        Me.cmbServer.MaxDropDownItems = 30
        Me.cmbServer.Name = "cmbServer"
        Me.cmbServer.Size = New System.Drawing.Size(121, 21)
        Me.cmbServer.TabIndex = 9
        '
        'CleanupTimer
        '
        Me.CleanupTimer.Interval = 60000
        '
        'btnLoadServers
        '
        Me.btnLoadServers.BackColor = System.Drawing.Color.Honeydew
        Me.btnLoadServers.FlatAppearance.BorderColor = System.Drawing.Color.Blue
        Me.btnLoadServers.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnLoadServers.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Navy
        Me.btnLoadServers.ForeColor = System.Drawing.Color.Black
        Me.btnLoadServers.Location = New System.Drawing.Point(5, 31)
        Me.btnLoadServers.Name = "btnLoadServers"
        Me.btnLoadServers.Size = New System.Drawing.Size(77, 23)
        Me.btnLoadServers.TabIndex = 10
        Me.btnLoadServers.Text = "Find Servers"
        Me.btnLoadServers.UseVisualStyleBackColor = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'PQM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(759, 346)
        Me.Controls.Add(Me.btnLoadServers)
        Me.Controls.Add(Me.cmbServer)
        Me.Controls.Add(Me.chkAutoQueue)
        Me.Controls.Add(Me.chkMonitor)
        Me.Controls.Add(Me.btnLoadJobs)
        Me.Controls.Add(Me.StatusStrip)
        Me.Controls.Add(Me.mnuMain)
        Me.Controls.Add(Me.QueueTabs)
        Me.Controls.Add(Me.btnLoadQueues)
        Me.Controls.Add(Me.cmbQueues)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.mnuMain
        Me.Name = "PQM"
        Me.Text = "Print Queue Manager 6"
        Me.QueueTabs.ResumeLayout(False)
        Me.TabPrintQueue.ResumeLayout(False)
        Me.mnuPrintQueue.ResumeLayout(False)
        Me.TabMyQueue.ResumeLayout(False)
        Me.mnuMyQueue.ResumeLayout(False)
        Me.TabPrinter.ResumeLayout(False)
        Me.grpPrinterInfo.ResumeLayout(False)
        Me.grpPrinterInfo.PerformLayout()
        Me.TabCleanup.ResumeLayout(False)
        Me.grpCleanup.ResumeLayout(False)
        Me.grpCleanup.PerformLayout()
        CType(Me.numCleanupLargeSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numCleanupOldTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPayments.ResumeLayout(False)
        Me.grpPayments.ResumeLayout(False)
        Me.grpPayments.PerformLayout()
        Me.StatusStrip.ResumeLayout(False)
        Me.StatusStrip.PerformLayout()
        Me.mnuMain.ResumeLayout(False)
        Me.mnuMain.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
