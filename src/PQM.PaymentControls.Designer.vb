Partial Class PQM
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblCostBW As System.Windows.Forms.Label
    Friend WithEvents lblCostColor As System.Windows.Forms.Label
    Friend WithEvents txtPaymentsBW As System.Windows.Forms.TextBox
    Friend WithEvents txtPaymentsColor As System.Windows.Forms.TextBox
    Friend WithEvents FavoritesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkPaymentRoundCash As System.Windows.Forms.CheckBox
    Friend WithEvents chkPaymentRequireCustomer As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripStatusPayment As System.Windows.Forms.ToolStripStatusLabel
End Class
