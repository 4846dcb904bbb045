<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ManualLicence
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
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.lblRequestCode = New System.Windows.Forms.Label()
        Me.txtRequestCode = New System.Windows.Forms.TextBox()
        Me.lblActivationCode = New System.Windows.Forms.Label()
        Me.txtActivationCode = New System.Windows.Forms.TextBox()
        Me.lblActivationResult = New System.Windows.Forms.Label()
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
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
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
        'lblRequestCode
        '
        Me.lblRequestCode.AutoSize = True
        Me.lblRequestCode.Location = New System.Drawing.Point(18, 13)
        Me.lblRequestCode.Name = "lblRequestCode"
        Me.lblRequestCode.Size = New System.Drawing.Size(75, 13)
        Me.lblRequestCode.TabIndex = 0
        Me.lblRequestCode.Text = "Request code:"
        '
        'txtRequestCode
        '
        Me.txtRequestCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtRequestCode.Location = New System.Drawing.Point(19, 30)
        Me.txtRequestCode.Name = "txtRequestCode"
        Me.txtRequestCode.ReadOnly = True
        Me.txtRequestCode.Size = New System.Drawing.Size(326, 20)
        Me.txtRequestCode.TabIndex = 1
        '
        'lblActivationCode
        '
        Me.lblActivationCode.AutoSize = True
        Me.lblActivationCode.Location = New System.Drawing.Point(18, 58)
        Me.lblActivationCode.Name = "lblActivationCode"
        Me.lblActivationCode.Size = New System.Drawing.Size(84, 13)
        Me.lblActivationCode.TabIndex = 2
        Me.lblActivationCode.Text = "Activation code:"
        '
        'txtActivationCode
        '
        Me.txtActivationCode.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtActivationCode.Location = New System.Drawing.Point(19, 75)
        Me.txtActivationCode.Multiline = True
        Me.txtActivationCode.Name = "txtActivationCode"
        Me.txtActivationCode.Size = New System.Drawing.Size(326, 50)
        Me.txtActivationCode.TabIndex = 3
        '
        'lblActivationResult
        '
        Me.lblActivationResult.AutoSize = True
        Me.lblActivationResult.Location = New System.Drawing.Point(18, 143)
        Me.lblActivationResult.Name = "lblActivationResult"
        Me.lblActivationResult.Size = New System.Drawing.Size(0, 13)
        Me.lblActivationResult.TabIndex = 5
        '
        'ManualLicence
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(358, 175)
        Me.Controls.Add(Me.lblActivationResult)
        Me.Controls.Add(Me.txtActivationCode)
        Me.Controls.Add(Me.lblActivationCode)
        Me.Controls.Add(Me.txtRequestCode)
        Me.Controls.Add(Me.lblRequestCode)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ManualLicence"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Manual Licence Activation"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lblRequestCode As System.Windows.Forms.Label
    Friend WithEvents txtRequestCode As System.Windows.Forms.TextBox
    Friend WithEvents lblActivationCode As System.Windows.Forms.Label
    Friend WithEvents txtActivationCode As System.Windows.Forms.TextBox
    Friend WithEvents lblActivationResult As System.Windows.Forms.Label
End Class
