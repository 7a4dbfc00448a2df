' Runs the main window of an order-handling program backed by a SQL Server Compact file that sits
' next to the executable. Load checks the license flag and the required files, sets the invoice
' format choice on Form1, hooks session shutdown, builds the connection string and fills the order
' list. Picking an order loads its lines and total. The ship, cancel and pay buttons each open the
' shared connection, change the reserved, sold, cancelled or warehouse tables, close the
' connection and call showOrders to rebuild both grids. Mail work runs through frmInfo and its
' background workers, and the autoPost checkbox and frmInfo.autobilling flag block the manual
' buttons while automatic mode is on.
Imports System.Data.SqlServerCe
Imports System.IO
Imports System.Security.Permissions
Imports Microsoft.Win32

Public Class obzor
    ''' <summary>
    ''' Shared by every handler here: each one opens it on demand and closes it when done. It is
    ''' Nothing until obzor_Load assigns it, so showOrders and the handlers depend on Load having
    ''' run first.
    ''' </summary>
    Public myConn As SqlCeConnection

    ''' <summary>
    ''' On logoff or shutdown, if any of the three background workers is busy, the session end is
    ''' cancelled when the OS major version is exactly 6; on other versions it goes ahead. Each busy
    ''' worker is then asked to stop, and the program exits at once only if none is still busy.
    ''' </summary>
    Private Sub SessionEnding(ByVal sender As Object, ByVal e As Microsoft.Win32.SessionEndingEventArgs)
        If Form3.bw3.IsBusy = True Or frmInfo.bw1.IsBusy = True Or frmInfo.bw2.IsBusy = True Then
            If (System.Environment.OSVersion.Version.Major = 6) Then
                e.Cancel = True

            End If
        End If
        If (frmInfo.bw1.IsBusy = True) Then
            ' CancelAsync only requests a stop, and IsBusy stays true until the worker's DoWork
            ' returns, so the check below usually still sees a busy worker and falls through to
            ' TimerExit.
            frmInfo.bw1.CancelAsync()

        End If
        If (frmInfo.bw2.IsBusy = True) Then
            frmInfo.bw2.CancelAsync()
        End If

        If (Form3.bw3.IsBusy = True) Then
            Form3.bw3.CancelAsync()

        End If

        If (Form3.bw3.IsBusy = False And frmInfo.bw1.IsBusy = False And frmInfo.bw2.IsBusy = False) Then
            Application.Exit()
        Else
            ' TimerExit_Tick keeps re-checking the three workers and exits once all of them have
            ' finished.
            TimerExit.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Closing is refused while frmInfo.autobilling is set, so the window cannot close during an
    ''' automatic billing run.
    ''' </summary>
    Private Sub obzor_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If frmInfo.autobilling Then
            e.Cancel = True
            Exit Sub
        End If
    End Sub

    Private Sub obzor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Clears the flag that the close guard, the button guards and the timer all read.
        frmInfo.autobilling = False
        If My.Settings.LicenseReaded = False Then

            ' The dialog runs only while the LicenseReaded setting is False. No or Cancel quits;
            ' any other result continues to the file checks.
            Select Case License.ShowDialog()
                Case Windows.Forms.DialogResult.No, Windows.Forms.DialogResult.Cancel
                    Application.Exit()
                    Exit Sub
            End Select
        End If


        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            MsgBox("В директории расположения программы отстутствует файл database.sdf", MsgBoxStyle.Exclamation, "Внимание!")
            Application.Exit()
            Exit Sub
        End If
        If chekfileexist(Application.StartupPath & "\System.Data.SqlServerCe.dll") = False Then
            MsgBox("В директории расположения программы отстутствует необходимый файл System.Data.SqlServerCe.dll", MsgBoxStyle.Exclamation, "Внимание! Программа установлена не полностью")
            Application.Exit()
            Exit Sub
        End If
        If chekfileexist(Application.StartupPath & "\sqlcecompact35.dll") = False Then
            MsgBox("В директории расположения программы отстутствует необходимый файл sqlcecompact35.dll", MsgBoxStyle.Exclamation, "Внимание! Программа установлена не полностью")
            Application.Exit()
            Exit Sub
        End If

        ' If HTML is not selected, Excel becomes the default, so one of the two formats is always
        ' selected before the checks below.
        If Form1.RadioHTML.Checked = False Then
            Form1.RadioExcel.Checked = True
        End If

        Try

            ' A missing "excel.application" key under HKEY_CLASSES_ROOT is taken to mean Excel is
            ' absent, and the choice is forced to HTML. An exception while reading the registry is
            ' swallowed and leaves the choice unchanged.
            Dim OfficeSoft As RegistryKey = Registry.ClassesRoot.OpenSubKey("excel.application")

            If OfficeSoft Is Nothing Then
                Form1.RadioExcel.Checked = False
                Form1.RadioHTML.Checked = True
                Form1.RadioExcel.Enabled = False
            End If


        Catch

        End Try

        ' Without the Excel interop assembly the Excel option is disabled.
        If chekfileexist(Application.StartupPath & "\Interop.Microsoft.Office.Interop.Excel.dll") = False Then

            If Form1.RadioExcel.Checked = True Then
                Form1.RadioExcel.Checked = False
                Form1.RadioHTML.Checked = True
                Form1.RadioExcel.Enabled = False
            Else
                Form1.RadioExcel.Enabled = False

            End If

        End If

        ' SessionEnding is a static event, so this subscription outlives the form and is added
        ' again each time Load runs.
        AddHandler Microsoft.Win32.SystemEvents.SessionEnding, AddressOf SessionEnding

        'Cсылка на БД
        myConn = New SqlCeConnection
        ' The database path is fixed to the startup folder, the same file whose presence was
        ' checked above.
        myConn.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"

        showOrders()
    End Sub

    ''' <summary>
    ''' Rebuilds the order list from the reserved table, one grid row per order number, then selects
    ''' the first order so that its lines are loaded.
    ''' </summary>
    Public Sub showOrders()
        ' Detached while the grids are cleared and refilled, so clearing and adding rows does not
        ' run the detail query part-way through. It is attached again below.
        RemoveHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
        Try
            ' Failing to open the database here ends the whole program, not just this refresh.
            If myConn.State <> ConnectionState.Open Then
                myConn.Open()
            End If
        Catch ex As Exception
            Try
                If myConn.State <> ConnectionState.Closed Then
                    myConn.Close()
                End If
            Catch

            End Try

            MsgBox(ex.Message)

            Application.Exit()
            Exit Sub
        End Try


        Dim dataItem() As String
        orderInfo.Rows.Clear()
        DataGridView2.Rows.Clear()
        zakazSum.Text = ""
        ' Groups the reserved rows by order. The second column is 1 if any row of the order has
        ' paided = 1; the date and customer are the maximum values in the group. For example, an
        ' order with three rows, one of them paid, shows 1; an order whose rows are all 0 or NULL
        ' shows 0.
        Dim myConnCommand As SqlCeCommand = New SqlCeCommand("SELECT orderN, MAX(CASE(paided) WHEN 1 THEN 1 ELSE 0 END), MAX(reserveDate), max(customerName) FROM reserved GROUP BY orderN", myConn)
        Dim myreader As SqlCeDataReader = myConnCommand.ExecuteReader()
        While (myreader.Read)
            ' Rows with a blank order number are left out of the list.
            If myreader(0).ToString().Trim() <> "" Then
                ' Grid columns are 0 order number, 1 paid mark, 2 date and 3 customer. orderSold
                ' and orderCancelled read column 1 and treat a blank value as unpaid.
                dataItem = New String() {"", "", "", ""}
                dataItem.SetValue(myreader(0).ToString(), 0)
                dataItem.SetValue(myreader(3).ToString(), 3)
                Dim dataStrdate As String = myreader(2).ToString()
                ' Keeps the first 10 characters as the date; shorter text, such as from an empty
                ' reserveDate, is kept whole.
                dataStrdate = Strings.Left(dataStrdate, 10)


                dataItem.SetValue(dataStrdate, 2)
                If myreader(1).ToString() = "1" Then
                    dataItem.SetValue("оплачен", 1)
                Else
                    dataItem.SetValue("", 1)
                End If
                orderInfo.Rows.Add(dataItem)

            End If
        End While
        Try
            If myConn.State <> ConnectionState.Closed Then
                myConn.Close()
            End If
        Catch

        End Try

        ' This first selection happens while the handler is still detached, so it only sets
        ' CurrentCell without loading lines.
        If orderInfo.RowCount > 0 Then
            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells(0)

        End If

        ' The selection is cleared, the handler is attached again, and the first cell is selected
        ' again so that SelectionChanged now fires and fills DataGridView2 for the first order.
        If orderInfo.RowCount > 0 Then
            If Not (orderInfo.CurrentCell Is Nothing) Then
                orderInfo.CurrentCell.Selected = False
            End If
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells(0)
            orderInfo.Focus()
        Else
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
            ' With no orders, CurrentCell stays Nothing and the detail grid stays empty from the
            ' Clear above.
            orderInfo.CurrentCell = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Ships the selected paid order in one transaction. Its reserved rows are copied to sold and
    ''' deleted from reserved, then each line shown in DataGridView2 is subtracted from warehouse
    ''' stock. Any failure, including low stock, rolls all of it back.
    ''' </summary>
    Private Sub orderSold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderSold.Click
        If autoPost.Checked Then Exit Sub

        If (orderInfo.CurrentCell Is Nothing) Then
            Exit Sub
        End If

        If (String.IsNullOrEmpty(orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value)) Then
            Exit Sub
        End If

        ' A blank paid mark (column 1) means the order is unpaid, and shipping it is refused.
        If orderInfo.Item(1, orderInfo.CurrentCell.RowIndex).Value.ToString().Trim() = "" Then
            MsgBox("Отгрузка неоплаченного заказа недопустима!", MsgBoxStyle.OkOnly, "Заказ не оплачен!")
            Exit Sub
        End If

        Try
            If myConn.State <> ConnectionState.Open Then
                myConn.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                If myConn.State <> ConnectionState.Closed Then
                    myConn.Close()
                End If
            Catch

            End Try

            Exit Sub
        End Try

        ' All of the inserts, deletes and stock updates below use this transaction, so they commit
        ' or roll back together.
        Dim myTrans As SqlCeTransaction = myConn.BeginTransaction()
        Dim myConnCommand As SqlCeCommand = New SqlCeCommand
        Dim myConnCommand2 As SqlCeCommand = New SqlCeCommand
        myConnCommand.Connection = myConn
        myConnCommand2.Connection = myConn

       
        Try


            myConnCommand.CommandText = "INSERT INTO sold(productID, productName, quantity, price,customer, customerName, reserveDate, orderN) (SELECT productID, productName, quantity, price, customer, customerName, reserveDate, orderN FROM reserved WHERE orderN=@orderN)"
            myConnCommand.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
            myConnCommand.Transaction = myTrans
            myConnCommand.ExecuteNonQuery()

            myConnCommand2.CommandText = "DELETE FROM reserved WHERE orderN=@orderN"
            myConnCommand2.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
            myConnCommand2.Transaction = myTrans
            myConnCommand2.ExecuteNonQuery()

            'Восстановление оставщихся на складе 


            For Each row As DataGridViewRow In DataGridView2.Rows

                ' The stock loop uses the lines that SelectionChanged loaded into DataGridView2,
                ' which still hold the order after its reserved rows were deleted. Rows with a
                ' blank product ID, such as an empty new-row line, are skipped.
                If (Not String.IsNullOrEmpty(row.Cells(0).Value)) Then

                    ' The insert command is reused here. Its parameters are cleared so that only
                    ' @productID remains bound.
                    myConnCommand.CommandText = "SELECT quantity FROM warehouse WHERE productID=@productID"
                    myConnCommand.Parameters.Clear()
                    myConnCommand.Parameters.AddWithValue("@productID", row.Cells(0).Value.ToString)
                    myConnCommand.Transaction = myTrans

                    Dim myreader As SqlCeDataReader = myConnCommand.ExecuteReader()
                    Dim warquan As Int32 = 0
                    ' A missing warehouse row or a non-numeric quantity counts as 0 in stock,
                    ' which fails the check below for any positive line quantity.
                    If myreader.Read() AndAlso IsNumeric(myreader(0).ToString()) Then
                        warquan = CInt(myreader(0).ToString())

                    End If

                    myreader.Close()

                    ' Example: 5 in stock and a line of 7 gives 5 < 7, so the message shows and
                    ' the throw rolls everything back. With 10 in stock and a line of 3, the stock
                    ' is set to 7.
                    If warquan < CInt(row.Cells(2).Value) Then
                        MsgBox("На складе недостаточное количество товара!", MsgBoxStyle.OkOnly, "Отгрузка невозможна")
                        ' The catch below recognises this exception by its exact message text, so
                        ' the two strings must stay identical.
                        Throw New Exception("На складе недостаточное количество товара!")

                    End If

                    ' The new quantity is computed here and written into the SQL as a literal,
                    ' while the product ID is passed as a parameter.
                    myConnCommand2.CommandText = ("UPDATE warehouse SET quantity=" + (warquan - CInt(row.Cells(2).Value.ToString)).ToString _
                       + " WHERE productID=@productID")
                    myConnCommand2.Parameters.Clear()
                    myConnCommand2.Parameters.AddWithValue("@productID", row.Cells(0).Value.ToString)
                    myConnCommand2.Transaction = myTrans
                    myConnCommand2.ExecuteNonQuery()

                End If

            Next

            myTrans.Commit()
        Catch ex As Exception
            ' Low stock has had its message above; any other error is shown here.
            myTrans.Rollback()
            If ex.Message <> "На складе недостаточное количество товара!" Then MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Отгрузка невозможна")
        End Try

        Try
            If myConn.State <> ConnectionState.Closed Then
                myConn.Close()
            End If
        Catch

        End Try
        ' The list is rebuilt whether the transaction committed or rolled back.
        showOrders()
    End Sub

    ''' <summary>
    ''' Checks the prerequisites in order (database file, template for the chosen format, orders
    ''' folder, write permission, password, address, automatic mode, SMTP port and server) and then
    ''' opens frmInfo modally, labelled for mail processing.
    ''' </summary>
    Private Sub checkemails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles checkemails.Click
        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            Exit Sub
        End If
        If Form1.RadioHTML.Checked And chekfileexist(Application.StartupPath & "\template.html") = False Then
            MsgBox("В директории расположения программы отсутствует файл шаблона счета на оплату template.html", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If

        If Form1.RadioExcel.Checked And chekfileexist(Application.StartupPath & "\template.xlt") = False Then
            MsgBox("В директории расположения программы отсутствует файл шаблона счета на оплату template.xlt", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If

        If checkdirexist() = False Then
            MsgBox("В директории расположения программы отсутствует папка orders для сохранения счетов", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If

        ' Only a SecurityException from the demand is reported as missing write access; other
        ' exceptions are not caught here.
        Dim fileIOperms As New FileIOPermission(FileIOPermissionAccess.Write, Application.StartupPath & "\orders")

        Try
            fileIOperms.Demand()
        Catch ex As System.Security.SecurityException
            MsgBox("Нет доступа для записи в папку orders", MsgBoxStyle.Critical, "Внимание!")
            Exit Sub
        End Try

        If Form1.TextBox3.Text.Trim = "" Then
            MsgBox("В настройках не указан пароль!", MsgBoxStyle.Information, "Ой!")
            Exit Sub
        End If

        If Form1.TextBox2.Text.Trim = "" Then
            MsgBox("Не указан адрес e-mail", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If

        ' This check comes after the credential checks, so those messages can still appear while
        ' automatic mode is on before the handler quits silently.
        If autoPost.Checked Or frmInfo.autobilling Then Exit Sub
        If Form1.SMTPPORTtxt.Text.Trim = "" Then
            MsgBox("Не указан порт SMTP", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If
        If Form1.SMTPtxt.Text.Trim = "" Then
            MsgBox("Не указан сервер SMTP", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If

        ' frmInfo is shared with btnRecievePost, which sets different texts, so the labels must be
        ' set before each ShowDialog.
        frmInfo.Label1.Text = "Обработано писем"
        frmInfo.Label2.Text = "Из количества писем"
        frmInfo.Text = " Идет обработка почты"
        frmInfo.statusmsg.Text = "Ждите! Идет обработка почты"

        frmInfo.ShowDialog()
       
    End Sub

    Private Sub settingsBtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles settingsBtn.Click
        If autoPost.Checked Then Exit Sub
        Form1.ShowDialog()
    End Sub

    ''' <summary>
    ''' Cancels the selected order: a paid order asks for confirmation first, then its reserved rows
    ''' are moved to cancelled in one transaction. Warehouse stock is not changed, and an error
    ''' rolls back without any message.
    ''' </summary>
    Private Sub orderCancelled_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderCancelled.Click
        If autoPost.Checked Then Exit Sub
      
        If (orderInfo.CurrentCell Is Nothing) Then
            Exit Sub
        End If

        If (String.IsNullOrEmpty(orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value)) Then
            Exit Sub
        End If

        If orderInfo.Item(1, orderInfo.CurrentCell.RowIndex).Value.ToString().Trim() <> "" Then
            Select Case MsgBox("Вы действительно хотите отменить оплаченный заказ?", MsgBoxStyle.YesNo, "Заказ оплачен!")
                Case MsgBoxResult.No
                    Exit Sub
            End Select
        End If

        Try
            If myConn.State <> ConnectionState.Open Then
                myConn.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                If myConn.State <> ConnectionState.Closed Then
                    myConn.Close()
                End If
            Catch

            End Try

            Exit Sub
        End Try

        Dim myTrans As SqlCeTransaction = myConn.BeginTransaction
        Try
            Dim myConnCommand As SqlCeCommand = New SqlCeCommand("INSERT INTO cancelled (productID,productName,quantity,price,customer,customerName,reserveDate,orderN) (SELECT productID,productName,quantity,price,customer,customerName,reserveDate,orderN FROM reserved WHERE orderN=@orderN)", myConn)
            myConnCommand.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
            myConnCommand.Transaction = myTrans
            myConnCommand.ExecuteNonQuery()


            ' The same command is reused, so the @orderN parameter added above still applies to
            ' the DELETE.
            myConnCommand.CommandText = "DELETE FROM reserved WHERE orderN=@orderN"
            myConnCommand.Transaction = myTrans
            myConnCommand.ExecuteNonQuery()
            myTrans.Commit()
        Catch ex As Exception
            myTrans.Rollback()
        End Try

        ' The connection is closed unconditionally before the list is refreshed.
        myConn.Close()
        showOrders()
    End Sub


    ''' <summary>
    ''' Returns FileInfo.Exists, which is False for a missing path and also for a path that names a
    ''' directory.
    ''' </summary>
    Public Function chekfileexist(ByVal fln As String) As Boolean
        Dim fi As New FileInfo(fln)
        If (fi.Exists) Then
            Return True
        Else
            Return False
        End If
    End Function


    ''' <summary>
    ''' Checks for the orders folder under the startup directory, where invoices are expected to be
    ''' saved.
    ''' </summary>
    Public Function checkdirexist() As Boolean
        Dim di As New DirectoryInfo(Application.StartupPath & "\orders")
        If (di.Exists) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Opens Form3 modally unless the database file is missing or automatic mode is on.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            Exit Sub
        End If

        If autoPost.Checked Then Exit Sub
        Form3.ShowDialog()
    End Sub

    ''' <summary>
    ''' Sets paided = 1 on every reserved row of the selected order, so the MAX in showOrders then
    ''' reports the order as paid. Any error is swallowed, and the list is refreshed anyway.
    ''' </summary>
    Private Sub orderPaid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderPaid.Click
        If autoPost.Checked Then Exit Sub
        If (orderInfo.CurrentCell Is Nothing) Then Exit Sub

        If (String.IsNullOrEmpty(orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value)) Then

            Exit Sub

        End If

        Try

            If myConn.State <> ConnectionState.Open Then
                myConn.Open()
            End If

            Dim myConnCommand As SqlCeCommand = New SqlCeCommand("UPDATE reserved SET paided=1 WHERE orderN=@orderN", myConn)
            myConnCommand.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
            myConnCommand.ExecuteNonQuery()
        Catch
        End Try

        Try
            If myConn.State <> ConnectionState.Closed Then
                myConn.Close()
            End If
        Catch

        End Try

        showOrders()
    End Sub

    ''' <summary>
    ''' Opens the soldcancelled dialog under the same database-file and automatic-mode guards as the
    ''' other dialog buttons.
    ''' </summary>
    Private Sub soldcancellbtn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles soldcancellbtn.Click
        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then Exit Sub

        If autoPost.Checked Then Exit Sub
        soldcancelled.ShowDialog()
    End Sub

    ''' <summary>
    ''' Tab is marked handled here, so the order grid does not act on it.
    ''' </summary>
    Private Sub orderInfo_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles orderInfo.KeyDown
        If e.KeyCode = Keys.Tab Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' Loads the lines of the current order into DataGridView2 and writes their price times
    ''' quantity total to zakazSum. It also fires during showOrders once the handler has been
    ''' attached again.
    ''' </summary>
    Private Sub orderInfo_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles orderInfo.SelectionChanged
        Try
            If myConn.State <> ConnectionState.Open Then
                myConn.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                If myConn.State <> ConnectionState.Closed Then
                    myConn.Close()
                End If
            Catch

            End Try

            Exit Sub
        End Try

        zakazSum.Text = ""

        DataGridView2.Rows.Clear()

        If (orderInfo.CurrentCell Is Nothing) Then
            Exit Sub
        End If

        If (String.IsNullOrEmpty(orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value)) Then
            Exit Sub
        End If

        Dim myConnCommand As SqlCeCommand = New SqlCeCommand("SELECT productID, productName, quantity, price FROM reserved  WHERE orderN=@orderN", myConn)
        myConnCommand.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
        Dim myreader As SqlCeDataReader = myConnCommand.ExecuteReader()
        ' One array is refilled for every row. Rows.Add takes the values when it is called, so
        ' each grid row keeps its own data.
        Dim dataItem() As String = New String() {"", "", "", ""}
        While (myreader.Read)

            dataItem.SetValue(myreader(0).ToString(), 0)
            dataItem.SetValue(myreader(1).ToString(), 1)
            dataItem.SetValue(myreader(2).ToString(), 2)
            dataItem.SetValue(myreader(3).ToString(), 3)
            DataGridView2.Rows.Add(dataItem)
        End While

        Try
            If myConn.State <> ConnectionState.Closed Then
                myConn.Close()
            End If
        Catch

        End Try

        Dim orderSumOut As Decimal = 0

        For Each row As DataGridViewRow In DataGridView2.Rows
            ' Lines with a blank quantity (column 2) or name (column 1) are left out of the total.
            ' Both sides of the non-short-circuit And are evaluated.
            If Not String.IsNullOrEmpty(row.Cells(2).Value) And Not String.IsNullOrEmpty(row.Cells(1).Value) Then
                ' The running total is rounded to two decimals after each line, using Math.Round's
                ' default round-half-to-even. For example, 19.99 × 3 = 59.97 plus 5.50 × 2 = 11.00
                ' gives 70.97, and a half-cent such as 0.125 becomes 0.12.
                orderSumOut += CDec(row.Cells(3).Value) * CInt(row.Cells(2).Value)

                orderSumOut = Math.Round(orderSumOut, 2)

            End If
        Next
        ' Formatted with the current culture, so the decimal separator follows system settings.
        zakazSum.Text = orderSumOut.ToString

    End Sub

    ''' <summary>
    ''' Opens the sklad dialog under the usual database-file and automatic-mode guards.
    ''' </summary>
    Private Sub btnSklad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSklad.Click

        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            Exit Sub
        End If

        If autoPost.Checked Then Exit Sub
        sklad.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens the clients dialog under the same guards as the other dialog buttons.
    ''' </summary>
    Private Sub btnClients_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClients.Click

        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            Exit Sub
        End If

        If autoPost.Checked Then Exit Sub
        clients.ShowDialog()
    End Sub

    ''' <summary>
    ''' Opens frmInfo labelled for receiving mail. It needs the database file, manual mode, and both
    ''' the password and the address filled in on Form1.
    ''' </summary>
    Private Sub btnRecievePost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecievePost.Click

        If chekfileexist(Application.StartupPath & "\database.sdf") = False Then
            Exit Sub
        End If

        If autoPost.Checked Or frmInfo.autobilling Then Exit Sub

        If Form1.TextBox3.Text.Trim = "" Then
            MsgBox("В настройках не указан пароль!", MsgBoxStyle.Information, "Ой!")
            Exit Sub
        End If

        If Form1.TextBox2.Text.Trim = "" Then
            MsgBox("В настройках не указан адрес e-mail", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If

        frmInfo.Label1.Text = "Получено писем"
        frmInfo.Label2.Text = "Удалено писем без заказов"
        frmInfo.Text = " Идет получение почты"
        frmInfo.statusmsg.Text = "Идет получение почты"

        frmInfo.ShowDialog()
    End Sub

    ''' <summary>
    ''' The interval is recomputed on every toggle from the minutes in Form1.timerMin; for example,
    ''' 5 minutes gives 5 × 60 × 1000 = 300000 ms. A later change to timerMin takes effect only at
    ''' the next toggle.
    ''' </summary>
    Private Sub autoPost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles autoPost.CheckedChanged
        Timer1.Interval = CInt(Form1.timerMin.Value) * 60 * 1000


        If Form1.TextBox3.Text.Trim = "" Then
            MsgBox("А вы пароль забыли указать", MsgBoxStyle.Information, "Ой!")
            ' The handler is detached while the box is reverted, so the programmatic change does
            ' not run this handler again and show the message twice.
            RemoveHandler autoPost.CheckedChanged, AddressOf autoPost_CheckedChanged
            autoPost.CheckState = Windows.Forms.CheckState.Unchecked
            AddHandler autoPost.CheckedChanged, AddressOf autoPost_CheckedChanged
            Exit Sub
        End If

        ' Checking the box starts polling and hides the window to the tray icon.
        If autoPost.Checked = True Then
            Timer1.Enabled = True

            Me.Hide()
            NotifyIcon1.Visible = True
        Else
            ' Unchecking the box during an automatic billing run is undone, so the timer keeps
            ' running until the run ends.
            If frmInfo.autobilling Then
                RemoveHandler autoPost.CheckedChanged, AddressOf autoPost_CheckedChanged
                autoPost.CheckState = Windows.Forms.CheckState.Checked
                AddHandler autoPost.CheckedChanged, AddressOf autoPost_CheckedChanged
            Else
                Timer1.Enabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Each tick starts frmInfo.avto unless a run is already in progress, so ticks do not overlap
    ''' runs.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If Not frmInfo.autobilling Then
            frmInfo.avto()
        End If

    End Sub

    ''' <summary>
    ''' Clicking the tray icon hides the icon and restores the window to its normal size.
    ''' </summary>
    Private Sub NotifyIcon1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NotifyIcon1.Click

        NotifyIcon1.Visible = False
        Me.Show()
        Me.WindowState = FormWindowState.Normal

    End Sub

    ''' <summary>
    ''' Minimising the window while automatic mode is on sends it to the tray instead of the
    ''' taskbar.
    ''' </summary>
    Private Sub obzor_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Resize
        If Me.WindowState = FormWindowState.Minimized And autoPost.Checked Then
            Me.Hide()
            NotifyIcon1.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Polls after a session-end request until all three workers are idle, then exits the
    ''' application.
    ''' </summary>
    Private Sub TimerExit_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerExit.Tick
        If Form3.bw3.IsBusy = False And frmInfo.bw1.IsBusy = False And frmInfo.bw2.IsBusy = False Then Application.Exit()
    End Sub
End Class
