''' <summary>
''' A form for choosing a saved report, viewing and editing its code, title, description and SQL,
''' running that SQL into lstReport, and exporting the results as CSV or HTML. The select, update
''' and delete handlers all split the combo text on " - " and pass the first piece to the report
''' routines. After a successful add, update or delete, LoadReports is called on the combo again.
''' The window's normal size is saved to settings on close and restored on load.
''' </summary>
Public Class Reports

    Private Sub Reports_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only the normal window's size is kept, not a minimized or maximized one.
        If Me.WindowState = FormWindowState.Normal Then
            My.Settings.ReportsWidth = Me.Width
            My.Settings.ReportsHeight = Me.Height
        End If
        My.Settings.Save()
    End Sub

    Private Sub Reports_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' A stored size of 0 or less leaves the designer's size in place.
        If My.Settings.ReportsWidth > 0 Then Me.Width = My.Settings.ReportsWidth
        If My.Settings.ReportsHeight > 0 Then Me.Height = My.Settings.ReportsHeight

        ' The form opens with the list at top 90 and 78 pixels taller; since 90 + 78 = 168, the
        ' bottom edge stays fixed when btnSQL moves it between 90 and 168.
        lstReport.Top = 90
        lstReport.Height = lstReport.Height + 78

        Call LoadReports(cmbReports)
    End Sub

    Private Sub btnSQL_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSQL.Click
        ' The list's Top serves as the toggle state: 90 means expanded, so it drops to 168 and
        ' shrinks by 78, and any other value restores the expanded layout.
        If lstReport.Top = 90 Then
            lstReport.Top = 168
            lstReport.Height = lstReport.Height - 78
        Else
            lstReport.Top = 90
            lstReport.Height = lstReport.Height + 78
        End If
    End Sub

    Private Sub btnDeleteReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteReport.Click
        Dim arrSelectedReports As Array

        ' A case-insensitive split, so "R1 - Sales" gives "R1" at index 0; text without the
        ' separator is kept whole at index 0.
        arrSelectedReports = Split(cmbReports.Text, " - ", , vbTextCompare)
        ' The edit boxes are cleared only when DeleteReport returns True.
        If DeleteReport(arrSelectedReports(0)) = True Then
            Call LoadReports(cmbReports)
            txtTitle.Text = ""
            txtCode.Text = ""
            txtDescription.Text = ""
            txtSQL.Text = ""
        End If
    End Sub

    Private Sub btnRunReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunReport.Click
        Call RunReport(txtSQL.Text, lstReport)
        lstReport.Refresh()
    End Sub

    Private Sub cmbReports_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbReports.SelectedValueChanged
        Dim arrSelectedReports As Array

        arrSelectedReports = Split(cmbReports.Text, " - ", , vbTextCompare)

        ' The boxes are cleared first, so a failed SelectReport leaves them blank rather than
        ' showing the previous report.
        txtTitle.Text = ""
        txtCode.Text = ""
        txtDescription.Text = ""
        txtSQL.Text = ""

        If SelectReport(arrSelectedReports(0), txtCode, txtTitle, txtDescription, txtSQL) = True Then
            ' Non-admins have the code box hidden, and they cannot delete or update the first
            ' combo entry or any report with a non-empty code. Admins can delete or update any
            ' report.
            If PQM.ReportAdmin = False Then
                txtCode.Visible = False
                If txtCode.Text <> "" Or cmbReports.SelectedIndex = 0 Then
                    btnDeleteReport.Enabled = False
                    btnUpdateReport.Enabled = False
                Else
                    btnDeleteReport.Enabled = True
                    btnUpdateReport.Enabled = True
                End If
            Else
                txtCode.Visible = True
                btnDeleteReport.Enabled = True
                btnUpdateReport.Enabled = True
            End If
        End If
    End Sub

    Private Sub btnAddReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddReport.Click
        ' The admin flag goes to AddReport along with the four field values.
        If AddReport(txtCode.Text, txtTitle.Text, txtDescription.Text, txtSQL.Text, PQM.ReportAdmin) = True Then
            Call LoadReports(cmbReports)
        End If
    End Sub

    Private Sub btnUpdateReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdateReport.Click
        Dim arrSelectedReports As Array

        arrSelectedReports = Split(cmbReports.Text, " - ", , vbTextCompare)
        If UpdateReport(arrSelectedReports(0), txtCode.Text, txtTitle.Text, txtDescription.Text, txtSQL.Text) = True Then
            Call LoadReports(cmbReports)
        End If
    End Sub

    Private Sub mnuExportCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportCSV.Click
        Call ExportGridToCSV(txtTitle.Text, lstReport)
    End Sub

    Private Sub mnuExportHTML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuExportHTML.Click
        Call ExportGridToHTML(txtTitle.Text, txtDescription.Text, lstReport)
    End Sub

End Class
