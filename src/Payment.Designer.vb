<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Payment
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Payment))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.PaymentInfoStrip = New System.Windows.Forms.ToolStrip()
        Me.lblPaymentMode = New System.Windows.Forms.ToolStripLabel()
        Me.txtPaymentMode = New System.Windows.Forms.ToolStripTextBox()
        Me.lblColorCost = New System.Windows.Forms.ToolStripLabel()
        Me.txtColorCost = New System.Windows.Forms.ToolStripTextBox()
        Me.lblBWCost = New System.Windows.Forms.ToolStripLabel()
        Me.txtBWCost = New System.Windows.Forms.ToolStripTextBox()
        Me.lblServer = New System.Windows.Forms.ToolStripLabel()
        Me.txtServer = New System.Windows.Forms.ToolStripTextBox()
        Me.lblQueue = New System.Windows.Forms.ToolStripLabel()
        Me.txtQueue = New System.Windows.Forms.ToolStripTextBox()
        Me.lstPaidJobs = New System.Windows.Forms.ListView()
        Me.clmJobID = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmDocument = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmUser = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmComputer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmTimeSubmitted = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmPages = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmCopies = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmDuplex = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmColor = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmCount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clmCost = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.PaymentJobContextStrip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuEditCost = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtTotal = New System.Windows.Forms.TextBox()
        Me.txtAmountPaid = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.lblPaid = New System.Windows.Forms.Label()
        Me.cmbPaymentType = New System.Windows.Forms.ComboBox()
        Me.lblPaymentType = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.PaymentInfoStrip.SuspendLayout()
        Me.PaymentJobContextStrip.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(633, 177)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.Lime
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "PAID"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'PaymentInfoStrip
        '
        Me.PaymentInfoStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPaymentMode, Me.txtPaymentMode, Me.lblColorCost, Me.txtColorCost, Me.lblBWCost, Me.txtBWCost, Me.lblServer, Me.txtServer, Me.lblQueue, Me.txtQueue})
        Me.PaymentInfoStrip.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.Flow
        Me.PaymentInfoStrip.Location = New System.Drawing.Point(0, 0)
        Me.PaymentInfoStrip.Name = "PaymentInfoStrip"
        Me.PaymentInfoStrip.Size = New System.Drawing.Size(791, 23)
        Me.PaymentInfoStrip.TabIndex = 1
        '
        'lblPaymentMode
        '
        Me.lblPaymentMode.Name = "lblPaymentMode"
        Me.lblPaymentMode.Size = New System.Drawing.Size(91, 15)
        Me.lblPaymentMode.Text = "Payment Mode:"
        '
        'txtPaymentMode
        '
        Me.txtPaymentMode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPaymentMode.Enabled = False
        Me.txtPaymentMode.Name = "txtPaymentMode"
        Me.txtPaymentMode.Size = New System.Drawing.Size(100, 23)
        Me.txtPaymentMode.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblColorCost
        '
        Me.lblColorCost.Name = "lblColorCost"
        Me.lblColorCost.Size = New System.Drawing.Size(39, 15)
        Me.lblColorCost.Text = "Color:"
        '
        'txtColorCost
        '
        Me.txtColorCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtColorCost.Enabled = False
        Me.txtColorCost.Name = "txtColorCost"
        Me.txtColorCost.Size = New System.Drawing.Size(100, 23)
        Me.txtColorCost.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblBWCost
        '
        Me.lblBWCost.Name = "lblBWCost"
        Me.lblBWCost.Size = New System.Drawing.Size(60, 15)
        Me.lblBWCost.Text = "Greyscale:"
        '
        'txtBWCost
        '
        Me.txtBWCost.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtBWCost.Enabled = False
        Me.txtBWCost.Name = "txtBWCost"
        Me.txtBWCost.Size = New System.Drawing.Size(100, 23)
        Me.txtBWCost.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblServer
        '
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(39, 15)
        Me.lblServer.Text = "Server"
        '
        'txtServer
        '
        Me.txtServer.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtServer.Enabled = False
        Me.txtServer.Name = "txtServer"
        Me.txtServer.Size = New System.Drawing.Size(100, 23)
        Me.txtServer.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblQueue
        '
        Me.lblQueue.Name = "lblQueue"
        Me.lblQueue.Size = New System.Drawing.Size(42, 15)
        Me.lblQueue.Text = "Queue"
        '
        'txtQueue
        '
        Me.txtQueue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQueue.Enabled = False
        Me.txtQueue.Name = "txtQueue"
        Me.txtQueue.Size = New System.Drawing.Size(100, 23)
        Me.txtQueue.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstPaidJobs
        '
        Me.lstPaidJobs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstPaidJobs.CheckBoxes = True
        Me.lstPaidJobs.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clmJobID, Me.clmDocument, Me.clmUser, Me.clmComputer, Me.clmTimeSubmitted, Me.clmPages, Me.clmCopies, Me.clmDuplex, Me.clmColor, Me.clmCount, Me.clmCost})
        Me.lstPaidJobs.ContextMenuStrip = Me.PaymentJobContextStrip
        Me.lstPaidJobs.FullRowSelect = True
        Me.lstPaidJobs.Location = New System.Drawing.Point(0, 26)
        Me.lstPaidJobs.MultiSelect = False
        Me.lstPaidJobs.Name = "lstPaidJobs"
        Me.lstPaidJobs.Size = New System.Drawing.Size(791, 145)
        Me.lstPaidJobs.TabIndex = 2
        Me.lstPaidJobs.UseCompatibleStateImageBehavior = False
        Me.lstPaidJobs.View = System.Windows.Forms.View.Details
        '
        'clmJobID
        '
        Me.clmJobID.Text = "ID"
        Me.clmJobID.Width = 30
        '
        'clmDocument
        '
        Me.clmDocument.Text = "Job Name"
        Me.clmDocument.Width = 150
        '
        'clmUser
        '
        Me.clmUser.Text = "User"
        '
        'clmComputer
        '
        Me.clmComputer.Text = "Computer"
        '
        'clmTimeSubmitted
        '
        Me.clmTimeSubmitted.Text = "Submitted"
        Me.clmTimeSubmitted.Width = 100
        '
        'clmPages
        '
        Me.clmPages.Text = "Pages"
        '
        'clmCopies
        '
        Me.clmCopies.Text = "Copies"
        '
        'clmDuplex
        '
        Me.clmDuplex.Text = "Duplex"
        '
        'clmColor
        '
        Me.clmColor.Text = "Color"
        '
        'clmCount
        '
        Me.clmCount.Text = "Count"
        '
        'clmCost
        '
        Me.clmCost.Text = "Cost"
        '
        'PaymentJobContextStrip
        '
        Me.PaymentJobContextStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuEditCost})
        Me.PaymentJobContextStrip.Name = "PaymentJobContextStrip"
        Me.PaymentJobContextStrip.Size = New System.Drawing.Size(122, 26)
        '
        'MenuEditCost
        '
        Me.MenuEditCost.Name = "MenuEditCost"
        Me.MenuEditCost.Size = New System.Drawing.Size(121, 22)
        Me.MenuEditCost.Text = "Edit Cost"
        '
        'txtTotal
        '
        Me.txtTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTotal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtTotal.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTotal.Enabled = False
        Me.txtTotal.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(94, 178)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(100, 26)
        Me.txtTotal.TabIndex = 3
        Me.txtTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtAmountPaid
        '
        Me.txtAmountPaid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtAmountPaid.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtAmountPaid.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtAmountPaid.Font = New System.Drawing.Font("Arial Narrow", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmountPaid.Location = New System.Drawing.Point(510, 178)
        Me.txtAmountPaid.Name = "txtAmountPaid"
        Me.txtAmountPaid.Size = New System.Drawing.Size(100, 26)
        Me.txtAmountPaid.TabIndex = 4
        Me.txtAmountPaid.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTotal
        '
        Me.lblTotal.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTotal.Location = New System.Drawing.Point(13, 181)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(77, 19)
        Me.lblTotal.TabIndex = 5
        Me.lblTotal.Text = "SubTotal"
        '
        'lblPaid
        '
        Me.lblPaid.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPaid.AutoSize = True
        Me.lblPaid.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaid.Location = New System.Drawing.Point(405, 181)
        Me.lblPaid.Name = "lblPaid"
        Me.lblPaid.Size = New System.Drawing.Size(102, 19)
        Me.lblPaid.TabIndex = 6
        Me.lblPaid.Text = "Total To Pay"
        '
        'cmbPaymentType
        '
        Me.cmbPaymentType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmbPaymentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPaymentType.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmbPaymentType.FormattingEnabled = True
        Me.cmbPaymentType.Items.AddRange(New Object() {"Cash", "Credit", "Debit", "Other"})
        Me.cmbPaymentType.Location = New System.Drawing.Point(262, 177)
        Me.cmbPaymentType.Name = "cmbPaymentType"
        Me.cmbPaymentType.Size = New System.Drawing.Size(121, 28)
        Me.cmbPaymentType.TabIndex = 7
        '
        'lblPaymentType
        '
        Me.lblPaymentType.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPaymentType.AutoSize = True
        Me.lblPaymentType.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPaymentType.Location = New System.Drawing.Point(210, 181)
        Me.lblPaymentType.Name = "lblPaymentType"
        Me.lblPaymentType.Size = New System.Drawing.Size(46, 19)
        Me.lblPaymentType.TabIndex = 8
        Me.lblPaymentType.Text = "Type"
        '
        'Payment
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(791, 218)
        Me.Controls.Add(Me.lblPaymentType)
        Me.Controls.Add(Me.cmbPaymentType)
        Me.Controls.Add(Me.lblPaid)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.txtAmountPaid)
        Me.Controls.Add(Me.txtTotal)
        Me.Controls.Add(Me.lstPaidJobs)
        Me.Controls.Add(Me.PaymentInfoStrip)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Payment"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Print Queue Manager Payment"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.PaymentInfoStrip.ResumeLayout(False)
        Me.PaymentInfoStrip.PerformLayout()
        Me.PaymentJobContextStrip.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents PaymentInfoStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents lblPaymentMode As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtPaymentMode As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblColorCost As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtColorCost As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblBWCost As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtBWCost As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lstPaidJobs As System.Windows.Forms.ListView
    Friend WithEvents clmJobID As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmTimeSubmitted As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDocument As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmUser As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmPages As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCopies As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmDuplex As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmColor As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clmCost As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtTotal As System.Windows.Forms.TextBox
    Friend WithEvents txtAmountPaid As System.Windows.Forms.TextBox
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents lblPaid As System.Windows.Forms.Label
    Friend WithEvents PaymentJobContextStrip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuEditCost As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents clmComputer As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblServer As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtServer As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lblQueue As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtQueue As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents cmbPaymentType As System.Windows.Forms.ComboBox
    Friend WithEvents lblPaymentType As System.Windows.Forms.Label
End Class
