<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Licence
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Licence))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.rdiLicence1 = New System.Windows.Forms.RadioButton()
        Me.rdiLicence2 = New System.Windows.Forms.RadioButton()
        Me.txtLicenceKey = New System.Windows.Forms.TextBox()
        Me.btnValidate = New System.Windows.Forms.Button()
        Me.lblLicenceResult = New System.Windows.Forms.Label()
        Me.txtLicenceName = New System.Windows.Forms.TextBox()
        Me.btnMakeLicence = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(200, 134)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Enabled = False
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Save"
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
        'rdiLicence1
        '
        Me.rdiLicence1.AutoSize = True
        Me.rdiLicence1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdiLicence1.Location = New System.Drawing.Point(21, 13)
        Me.rdiLicence1.Name = "rdiLicence1"
        Me.rdiLicence1.Size = New System.Drawing.Size(103, 17)
        Me.rdiLicence1.TabIndex = 1
        Me.rdiLicence1.Text = "v5 PRO Licence"
        Me.rdiLicence1.UseVisualStyleBackColor = True
        '
        'rdiLicence2
        '
        Me.rdiLicence2.AutoSize = True
        Me.rdiLicence2.Checked = True
        Me.rdiLicence2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.rdiLicence2.Location = New System.Drawing.Point(131, 13)
        Me.rdiLicence2.Name = "rdiLicence2"
        Me.rdiLicence2.Size = New System.Drawing.Size(103, 17)
        Me.rdiLicence2.TabIndex = 2
        Me.rdiLicence2.TabStop = True
        Me.rdiLicence2.Text = "v6 PRO Licence"
        Me.rdiLicence2.UseVisualStyleBackColor = True
        '
        'txtLicenceKey
        '
        Me.txtLicenceKey.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLicenceKey.Location = New System.Drawing.Point(19, 38)
        Me.txtLicenceKey.Multiline = True
        Me.txtLicenceKey.Name = "txtLicenceKey"
        Me.txtLicenceKey.Size = New System.Drawing.Size(326, 36)
        Me.txtLicenceKey.TabIndex = 3
        '
        'btnValidate
        '
        Me.btnValidate.BackColor = System.Drawing.Color.LightCoral
        Me.btnValidate.Location = New System.Drawing.Point(21, 81)
        Me.btnValidate.Name = "btnValidate"
        Me.btnValidate.Size = New System.Drawing.Size(75, 23)
        Me.btnValidate.TabIndex = 4
        Me.btnValidate.Text = "Validate"
        Me.btnValidate.UseVisualStyleBackColor = False
        '
        'lblLicenceResult
        '
        Me.lblLicenceResult.AutoSize = True
        Me.lblLicenceResult.Location = New System.Drawing.Point(102, 86)
        Me.lblLicenceResult.Name = "lblLicenceResult"
        Me.lblLicenceResult.Size = New System.Drawing.Size(0, 13)
        Me.lblLicenceResult.TabIndex = 5
        '
        'txtLicenceName
        '
        Me.txtLicenceName.BackColor = System.Drawing.Color.LightGreen
        Me.txtLicenceName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtLicenceName.Enabled = False
        Me.txtLicenceName.Location = New System.Drawing.Point(20, 109)
        Me.txtLicenceName.Name = "txtLicenceName"
        Me.txtLicenceName.Size = New System.Drawing.Size(322, 20)
        Me.txtLicenceName.TabIndex = 6
        '
        'btnMakeLicence
        '
        Me.btnMakeLicence.BackColor = System.Drawing.Color.Gainsboro
        Me.btnMakeLicence.Location = New System.Drawing.Point(21, 136)
        Me.btnMakeLicence.Name = "btnMakeLicence"
        Me.btnMakeLicence.Size = New System.Drawing.Size(104, 23)
        Me.btnMakeLicence.TabIndex = 7
        Me.btnMakeLicence.Text = "Create Licence"
        Me.btnMakeLicence.UseVisualStyleBackColor = False
        Me.btnMakeLicence.Visible = False
        '
        'Licence
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(358, 175)
        Me.Controls.Add(Me.btnMakeLicence)
        Me.Controls.Add(Me.txtLicenceName)
        Me.Controls.Add(Me.lblLicenceResult)
        Me.Controls.Add(Me.btnValidate)
        Me.Controls.Add(Me.txtLicenceKey)
        Me.Controls.Add(Me.rdiLicence2)
        Me.Controls.Add(Me.rdiLicence1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Licence"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Print Queue Manager PRO Licence"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents rdiLicence1 As System.Windows.Forms.RadioButton
    Friend WithEvents rdiLicence2 As System.Windows.Forms.RadioButton
    Friend WithEvents txtLicenceKey As System.Windows.Forms.TextBox
    Friend WithEvents btnValidate As System.Windows.Forms.Button
    Friend WithEvents lblLicenceResult As System.Windows.Forms.Label
    Friend WithEvents txtLicenceName As System.Windows.Forms.TextBox
    Friend WithEvents btnMakeLicence As System.Windows.Forms.Button
End Class
