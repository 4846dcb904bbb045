''' <summary>
''' A dialog for charging for print jobs and recording the payment. NewPayment must run first: it
''' copies the main PQM form's server, queue and selected queue jobs into lstPaidJobs, prices each
''' job from PQM's payment settings and checks every row. TotalPayment keeps the total and the
''' amount due in step with the checked rows, cost overrides and the payment type. OK calls Pay,
''' which writes one payment row and stamps each checked job's log row in a single OleDb transaction
''' on DBcon. Only after that are the jobs sent to PQM.PrintJobs.
''' </summary>
Public Class Payment

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        ' With no rows checked, OK does nothing and the dialog stays open; a failed or cancelled
        ' Pay also keeps it open.
        If lstPaidJobs.CheckedItems.Count = 0 Then Exit Sub
        'account
        If (Pay() = False) Then Exit Sub
        ' Jobs are released only if the main form still shows the server and queue the list was
        ' built from, since the IDs are looked up in its current grid.
        If txtServer.Text = PQM.cmbServer.Text And txtQueue.Text = PQM.cmbQueues.Text Then
            'delete
            ' Each job is found by its whole ID in the first column, and one that is gone is
            ' named while the others are still queued.
            For Each job In lstPaidJobs.CheckedItems
                Try
                    PQM.PrintJobs(PQM.grdPrinterQueue.FindItemWithText(job.Text, False, 0, False))
                Catch
                    MsgBox("Job " & job.Text & " is no longer listed and was not queued for printing.", MsgBoxStyle.Critical, PQM.Text)
                End Try
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub Payment_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        txtPaymentMode.Text = PQM.cmbPayments.Text
        ' The rates are shown as currency but are read again from PQM, not from these boxes, when
        ' costs are calculated.
        txtColorCost.Text = Convert.ToDecimal(PQM.txtPaymentsColor.Text).ToString("c")
        txtBWCost.Text = Convert.ToDecimal(PQM.txtPaymentsBW.Text).ToString("c")

        ' Cash is the only payment type that can be rounded in TotalPayment.
        cmbPaymentType.Text = "Cash"
    End Sub

    Private Sub lstPaidJobs_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles lstPaidJobs.ItemCheck
        ' Both check events recalculate, so checking rows one by one, as NewPayment does, keeps
        ' the total current.
        TotalPayment()
    End Sub

    Private Sub lstPaidJobs_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lstPaidJobs.ItemChecked
        TotalPayment()
    End Sub

    Private Sub MenuEditCost_Click(sender As Object, e As EventArgs) Handles MenuEditCost.Click
        Try
            If lstPaidJobs.SelectedItems.Count = 0 Then Exit Sub
            ' Column 10 is the Cost subitem that NewPayment adds. It holds currency text, so the
            ' prompt's default is its decimal value.
            Dim jobCost As String = InputBox("Override Cost:", PQM.Text, CType(lstPaidJobs.SelectedItems(0).SubItems(10).Text, Decimal))
            ' An empty reply, which is also what Cancel returns, or an unchanged value leaves the
            ' cost alone; any parse error is swallowed by the empty Catch.
            If jobCost = "" Or jobCost = lstPaidJobs.SelectedItems(0).SubItems(10).Text Then Exit Sub
            lstPaidJobs.SelectedItems(0).SubItems(10).Text = Convert.ToDecimal(jobCost).ToString("c")
            TotalPayment()
        Catch : End Try
    End Sub

    Private Sub cmbPaymentType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPaymentType.SelectedIndexChanged
        TotalPayment()
    End Sub

    ''' <summary>
    ''' Sums the Cost column of the checked rows only. It returns True, or shows an error and
    ''' returns False if any cost text cannot be converted.
    ''' </summary>
    Public Function TotalPayment()
        Try
            Dim subtotal As Double = 0
            For Each job In lstPaidJobs.CheckedItems
                subtotal += CType(job.SubItems(10).Text, Decimal)
            Next
            txtTotal.Text = CType(subtotal, Decimal).ToString("c")
            Select Case cmbPaymentType.Text
                Case "Cash"
                    If PQM.chkPaymentRoundCash.Checked = True Then
                        ' Rounds to a multiple of 0.05: doubling, adding 0.05 and rounding to one
                        ' decimal, then halving. For 1.23 the steps give 2.51, then 2.5, then
                        ' 1.25. txtTotal keeps the unrounded sum.
                        txtAmountPaid.Text = CType((Math.Round((subtotal * 2) + 0.05, 1) / 2), Decimal).ToString("c")
                    Else
                        txtAmountPaid.Text = CType(subtotal, Decimal).ToString("c")
                    End If
                Case Else
                    txtAmountPaid.Text = CType(subtotal, Decimal).ToString("c")
            End Select

            Return True

        Catch ex As Exception
            MsgBox("Could not total payment!", MsgBoxStyle.Critical, PQM.Text)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the list from the rows selected in PQM's queue grid. A row with unreadable pages,
    ''' copies, duplex or color text is skipped and counted instead of stopping the rest.
    ''' </summary>
    Public Function NewPayment()
        Dim FailedJobCount As Integer = 0
        txtServer.Text = PQM.cmbServer.Text
        txtQueue.Text = PQM.cmbQueues.Text
        ' Clearing first ensures only the current selection is charged when the dialog is reused.
        lstPaidJobs.Items.Clear()
        Dim posReverseColor As Boolean = True
        For Each job In PQM.grdPrinterQueue.SelectedItems
            Try
                Dim paidJob As New ListViewItem
                paidJob.Text = job.Text
                ' The Add argument is overwritten at once. The resulting layout is ID, name, user,
                ' computer, submitted (4), pages, copies, duplex, color, count (9) and cost (10),
                ' and Pay and TotalPayment rely on those positions.
                paidJob.SubItems.Add("Job Name").Text = job.SubItems(1).Text
                paidJob.SubItems.Add("User").Text = job.SubItems(3).Text
                paidJob.SubItems.Add("Computer").Text = job.SubItems(4).Text
                paidJob.SubItems.Add("Submitted").Text = job.SubItems(5).Text
                paidJob.SubItems.Add("Pages").Text = job.SubItems(6).Text
                paidJob.SubItems.Add("Copies").Text = job.SubItems(7).Text
                paidJob.SubItems.Add("Duplex").Text = job.SubItems(10).Text
                paidJob.SubItems.Add("Color").Text = job.SubItems(11).Text

                Dim jobCount As Integer
                Select Case PQM.cmbPayments.Text
                    Case "Paper Used"
                        jobCount = Convert.ToUInt16(job.SubItems(6).Text) * Convert.ToUInt16(job.SubItems(7).Text)
                        If Convert.ToBoolean(job.SubItems(10).Text) = True Then
                            ' Duplex prints two pages per sheet, so sheets are pages divided by
                            ' two, rounded up, then times copies. Five pages and two copies give 3
                            ' × 2 = 6 instead of 10.
                            jobCount = CInt(((Convert.ToUInt16(job.SubItems(6).Text) + 2 - 1) \ 2) * Convert.ToUInt16(job.SubItems(7).Text))
                        End If
                    Case "Pages Printed"
                        jobCount = Convert.ToUInt16(job.SubItems(6).Text) * Convert.ToUInt16(job.SubItems(7).Text)
                End Select
                paidJob.SubItems.Add("Count").Text = jobCount.ToString

                Dim cost As Double
                ' Color text that parses as True takes the color rate and False takes the
                ' black-and-white rate. Other text throws and counts the job as failed.
                Select Case Convert.ToBoolean(job.SubItems(11).Text)
                    Case posReverseColor
                        cost = Convert.ToDecimal(PQM.txtPaymentsColor.Text) * jobCount
                    Case Not posReverseColor
                        cost = Convert.ToDecimal(PQM.txtPaymentsBW.Text) * jobCount
                End Select
                paidJob.SubItems.Add("Cost").Text = CType(cost, Decimal).ToString("c")
                lstPaidJobs.Items.Add(paidJob)
            Catch
                FailedJobCount += 1
            End Try
        Next

        'change column width to match listview
        For Each column As ColumnHeader In lstPaidJobs.Columns
            ' -2 tells the ListView to size each column automatically.
            column.Width = -2
        Next

        For Each job In lstPaidJobs.Items
            ' Checking each row fires ItemChecked, which fills in the totals.
            job.checked = True
        Next

        If FailedJobCount > 0 Then
            MsgBox(FailedJobCount & " jobs were not added due to payment due to invalid data!", MsgBoxStyle.Critical, PQM.Text)
        End If

        Return True
    End Function

    ''' <summary>
    ''' Returns True only after the commit. It returns False when a required customer name is left
    ''' empty or any step throws.
    ''' </summary>
    Public Function Pay()
        Dim payTransaction As OleDb.OleDbTransaction = Nothing
        Try
            ' The statements run in one transaction. If a later update throws, nothing is kept,
            ' the error is shown and False is returned.
            OpenDB()
            Dim sSQL As String
            Dim sqlWhere As String
            Dim sqlSet As String
            Dim sqlPayment As String

            Dim Customer As String = "General Transaction"
            If PQM.chkPaymentRequireCustomer.Checked Then
                Customer = InputBox("Customer Name:", PQM.Text, "")
                If Customer = "" Then Return False
            End If

            Dim payTime As DateTime = Now
            ' The ID is up to three characters of the Windows user name followed by the year, then
            ' two digits each for month, day, hour (24-hour), minute and second. It links the
            ' payment row to the log rows updated below.
            Dim payID As String = Strings.Left(Environment.UserName, 3) & DatePart(DateInterval.Year, payTime) & DatePart(DateInterval.Month, payTime).ToString("D2") & DatePart(DateInterval.Day, payTime).ToString("D2") & DatePart(DateInterval.Hour, payTime).ToString("D2") & DatePart(DateInterval.Minute, payTime).ToString("D2") & DatePart(DateInterval.Second, payTime).ToString("D2")

            sqlPayment = "INSERT INTO PQM_Payments (Customer,PQMUser,PQMComputer,Cost,Paid,PaymentType,PaymentID)"
            sqlPayment &= " VALUES ("
            sqlPayment &= "?,"
            sqlPayment &= "?,"
            sqlPayment &= "?,"
            sqlPayment &= "?,"
            ' The payment time is built into the SQL as a #…# literal in invariant culture, so it
            ' is not one of the positional parameters.
            sqlPayment &= "#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#,"
            sqlPayment &= "?,"
            sqlPayment &= "?"
            sqlPayment &= ")"
            Dim exec As New OleDb.OleDbCommand(sqlPayment, DBcon)
            payTransaction = DBcon.BeginTransaction()
            exec.Transaction = payTransaction
            ' OleDb binds "?" by position, so these values must be added in the same order as the
            ' column list: customer, user, computer, cost, payment type, ID.
            exec.Parameters.AddWithValue("?", Customer)
            exec.Parameters.AddWithValue("?", Environment.UserName)
            exec.Parameters.AddWithValue("?", Environment.MachineName)
            ' The stored cost is the formatted amount-paid text, which may be the rounded cash
            ' figure, not the raw total.
            exec.Parameters.AddWithValue("?", txtAmountPaid.Text)
            exec.Parameters.AddWithValue("?", cmbPaymentType.Text)
            exec.Parameters.AddWithValue("?", payID)
            exec.ExecuteNonQuery()

            'Update db
            For Each selectedJob In lstPaidJobs.CheckedItems

                '############# SQL statement #############
                sqlPayment = ""
                sSQL = "UPDATE PQM_Log SET "

                'Where
                sqlWhere = " WHERE JobID=? and TimeSubmitted=#" & Convert.ToDateTime(selectedJob.SubItems(4).Text).ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "# and Server=? and Queue=?"

                'SET
                sqlSet = ""
                sqlSet &= " Payment=?"
                sqlSet &= ", Cost=?"
                sqlSet &= ", Updated=#" & Now.ToString("M/d/yyyy HH:mm:ss", Globalization.CultureInfo.InvariantCulture) & "#"

                sqlPayment = sSQL & sqlSet & sqlWhere

                '############# Execute SQL statement #############
                Dim exec2 As New OleDb.OleDbCommand(sqlPayment, DBcon)
                exec2.Transaction = payTransaction
                ' The parameter order follows the SQL text: the two SET values first (payment ID,
                ' then this job's cost), then JobID, Server and Queue from the WHERE clause.
                exec2.Parameters.AddWithValue("?", payID)
                exec2.Parameters.AddWithValue("?", selectedJob.SubItems(10).Text)
                exec2.Parameters.AddWithValue("?", CInt(selectedJob.Text))
                exec2.Parameters.AddWithValue("?", txtServer.Text)
                exec2.Parameters.AddWithValue("?", txtQueue.Text)
                exec2.ExecuteNonQuery()
            Next

            payTransaction.Commit()
            Return True

        Catch ex As Exception
            ' The transaction is only created after the database is opened and a customer is
            ' chosen, so an error before that point has nothing to roll back.
            If payTransaction IsNot Nothing Then payTransaction.Rollback()
            MsgBox("Payment: " & ex.Message, MsgBoxStyle.Critical, PQM.Text)
            Return False
        End Try
    End Function

End Class
