Imports System.ComponentModel
Imports System.Data.SqlServerCe
Imports MailKit.Net.Pop3
Imports MailKit.Security
Imports MimeKit

''' <summary>
''' Receiving (bw1) and processing (bw2) of mail. Shown by obzor with the captions of one of them, it
''' runs that one; avto() runs both without the dialog for the automatic processing.
''' </summary>
Public Class frmInfo
    ' True while an automatic run goes on.
    Public autobilling As Boolean

    ' What the workers need from the settings, read on the UI thread before they start.
    Private pop3server As String
    Private pop3port As Integer
    Private useSsl As Boolean
    Private useremail As String
    Private passemail As String
    Private orderFormat As String
    ''' <summary>
    ''' Each DoWork first sets this to its success text, then replaces it on a cancel or an error.
    ''' The RunWorkerCompleted handlers show it on the UI thread.
    ''' </summary>
    Private outcome As String
    ' The UI thread's Form3: on a worker, Form3 would name a new, empty form.
    Private invoicer As Form3

    ''' <summary>
    ''' The caption that obzor set on Label1 picks the worker: "Получено писем" runs bw1, and any
    ''' other caption runs bw2. copySettings has to run before either worker starts, because the
    ''' workers read only the copied fields.
    ''' </summary>
    Private Sub frmInfo_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        count1.Text = "0"
        count2.Text = "0"
        Button1.Text = "Стоп"
        copySettings()
        If Label1.Text = "Получено писем" Then
            bw1.RunWorkerAsync()
        Else
            bw2.RunWorkerAsync()
        End If
    End Sub

    Private Sub copySettings()
        pop3server = Form1.TextBox1.Text.Trim
        ' 110 is the POP3 port, 995 the same over SSL.
        pop3port = If(IsNumeric(Form1.POP3PORTtxt.Text), CInt(Form1.POP3PORTtxt.Text), If(Form1.CheckBox1.Checked, 995, 110))
        useSsl = Form1.CheckBox1.Checked
        useremail = Form1.TextBox2.Text.Trim
        passemail = Form1.TextBox3.Text
        orderFormat = If(Form1.RadioExcel.Checked, "EXCEL", "HTML")
        invoicer = Form3
        invoicer.copySettings()
    End Sub

    ''' <summary>The timer's run: receiving, then processing, with no dialog and no message box.</summary>
    Public Sub avto()
        ' The checks of the buttons "Получить почту" and "Обработать почту"; a run without them is skipped.
        Dim path As String = Application.StartupPath
        If Not obzor.chekfileexist(path & "\database.sdf") Or Not obzor.checkdirexist() Then Exit Sub
        If Not obzor.chekfileexist(path & If(Form1.RadioExcel.Checked, "\template.xlt", "\template.html")) Then Exit Sub
        If Form1.TextBox3.Text.Trim = "" Or Form1.TextBox2.Text.Trim = "" Or Form1.SMTPtxt.Text.Trim = "" Or Form1.SMTPPORTtxt.Text.Trim = "" Then Exit Sub
        ' An overlapping timer run is dropped rather than queued, since RunWorkerAsync on a busy
        ' BackgroundWorker throws InvalidOperationException.
        If bw1.IsBusy Or bw2.IsBusy Then Exit Sub
        ' Set before bw1 starts so that bw1_RunWorkerCompleted chains into bw2.
        ' bw2_RunWorkerCompleted clears it again.
        autobilling = True
        copySettings()
        bw1.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Stops the worker that is running, or closes the dialog once none is. Cancelling only sets a
    ''' flag, which the workers check between letters or orders, so the current one is always
    ''' finished first.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If bw1.IsBusy Then
            bw1.CancelAsync()
        ElseIf bw2.IsBusy Then
            bw2.CancelAsync()
        Else
            Me.Close()
        End If
    End Sub

    Private Sub frmInfo_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' The dialog can't close while a worker runs, so Button1's stop has to come first.
        If bw1.IsBusy Or bw2.IsBusy Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' Each worker opens its own connection to the database file beside the program. The caller
    ''' closes it in its Finally block.
    ''' </summary>
    Private Function openDatabase() As SqlCeConnection
        Dim conn As New SqlCeConnection
        conn.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"
        conn.Open()
        Return conn
    End Function

    ' приём почты
    Private Sub bw1_DoWork(ByVal sender As System.Object, ByVal e As DoWorkEventArgs) Handles bw1.DoWork
        Dim received As Integer = 0
        Dim deleted As Integer = 0
        outcome = "Получение почты завершено"
        Using client As New Pop3Client()
            Try
                ' If the connect fails, Exit Sub leaves through the Using, which disposes the
                ' client, and outcome carries the reason to bw1_RunWorkerCompleted.
                client.Connect(pop3server, pop3port, If(useSsl, SecureSocketOptions.Auto, SecureSocketOptions.None))
            Catch ex As Exception
                outcome = "Нет соединения с сервером POP3 " & pop3server & ": " & ex.Message
                Exit Sub
            End Try
            Try
                client.Authenticate(useremail, passemail)
            Catch ex As AuthenticationException
                outcome = "Сервер POP3 отказал во входе: неверный адрес e-mail или пароль"
                Exit Sub
            End Try
            Dim conn As SqlCeConnection = openDatabase()
            Try
                ' Every fetched letter is marked for deletion, order or not. For example, with 3
                ' letters of which 1 has no valid order line, the counters show received 3,
                ' deleted 1, and all 3 are marked.
                For i As Integer = 0 To client.Count - 1
                    ' A cancelled run stops between letters.
                    If bw1.CancellationPending Then
                        outcome = "Получение почты отменено"
                        Exit For
                    End If
                    Dim letter As MimeMessage = client.GetMessage(i)
                    received += 1
                    If Not makeOrder(conn, letter) Then deleted += 1
                    ' Marked only after makeOrder returns, so a letter whose insert threw is not
                    ' marked.
                    client.DeleteMessage(i)
                    bw1.ReportProgress(0, New Integer() {received, deleted})
                Next
                ' The letters marked deleted go at QUIT.
                client.Disconnect(True)
            Catch ex As Exception
                outcome = "Ошибка при получении почты: " & ex.Message
            Finally
                conn.Close()
            End Try
        End Using
    End Sub

    ''' <summary>
    ''' Turns a letter into one pending order: its sender must be a client, and each of its lines
    ''' "productID`quantity" (the backtick that the registers strip from what they store) must name
    ''' a product of the warehouse and a whole quantity above 0. False when the letter is no order.
    ''' </summary>
    Private Function makeOrder(ByVal conn As SqlCeConnection, ByVal letter As MimeMessage) As Boolean
        ' Only the first From address is used, and it is matched to a client without regard to
        ' case. A letter from an unknown address is no order.
        Dim sender As MailboxAddress = letter.From.Mailboxes.FirstOrDefault()
        If sender Is Nothing Then Return False
        Dim cmd As New SqlCeCommand("SELECT clientID, clientName, discount, clientAdress, clientBank FROM clients WHERE LOWER(clientEmail)=LOWER(@email)", conn)
        cmd.Parameters.AddWithValue("@email", sender.Address.Trim)
        Dim client As SqlCeDataReader = cmd.ExecuteReader()
        If Not client.Read() Then Return False
        ' A discount that isn't numeric counts as 0.
        Dim discount As Decimal = If(IsNumeric(client(2).ToString), CDec(client(2).ToString), 0)

        Dim lines As New List(Of Object())
        ' An HTML-only letter has a null TextBody, which becomes "" and yields no lines. For
        ' example, "A12`3" makes a line, while "A12`0", "A12`x" and "A12`3`4" are skipped, as is a
        ' productID the warehouse lacks. A product named twice gives two rows.
        For Each line As String In If(letter.TextBody, "").Split({vbCrLf, vbLf}, StringSplitOptions.RemoveEmptyEntries)
            Dim part() As String = line.Trim.Split("`"c)
            Dim quantity As Integer
            If part.Length <> 2 OrElse Not Integer.TryParse(part(1).Trim, quantity) OrElse quantity <= 0 Then Continue For
            Dim product As New SqlCeCommand("SELECT productName, NDS, measure, price FROM warehouse WHERE productID=@productID", conn)
            product.Parameters.AddWithValue("@productID", part(0).Trim)
            Dim found As SqlCeDataReader = product.ExecuteReader()
            If Not found.Read() Then Continue For
            ' The price is cut by the discount percent and rounded to 2 places. For example, 99.99
            ' with discount 12.5 gives 99.99 × 87.5 / 100 = 87.49125, which rounds to 87.49.
            Dim price As Decimal = Math.Round(CDec(found(3).ToString) * (100 - discount) / 100, 2)
            ' The row layout is productID, name, quantity, price, NDS, measure, which is the order
            ' that the insert below reads by index.
            lines.Add(New Object() {part(0).Trim, found(0), quantity, price, found(1), found(2)})
        Next
        If lines.Count = 0 Then Return False

        ' An order number that no table uses yet.
        Dim used As New HashSet(Of String)
        Dim biggest As Long = 0
        Dim numbers As SqlCeDataReader = New SqlCeCommand("SELECT orderN FROM pending UNION SELECT orderN FROM reserved UNION SELECT orderN FROM sold UNION SELECT orderN FROM cancelled", conn).ExecuteReader()
        While numbers.Read()
            used.Add(numbers(0).ToString)
            ' Only numeric numbers set the start, truncated by Fix. For example, "7", "12.5" and
            ' "A3" give biggest 12, so orderN is 13. The loop below then steps past any number
            ' already stored as text. Empty tables give 1.
            If IsNumeric(numbers(0).ToString) Then biggest = Math.Max(biggest, CLng(Fix(CDec(numbers(0).ToString))))
        End While
        Dim orderN As Long = biggest + 1
        While used.Contains(orderN.ToString)
            orderN += 1
        End While

        ' Every row of one order shares the same number and reception time.
        Dim received As Date = Now
        ' The transaction keeps an order whole. If one insert fails, the rows already inserted are
        ' rolled back, and the rethrow reaches bw1's Catch before DeleteMessage, so the letter
        ' stays on the server.
        Dim trans As SqlCeTransaction = conn.BeginTransaction()
        Try
            For Each line As Object() In lines
                Dim insert As New SqlCeCommand("INSERT INTO pending(productID, productName, quantity, price, customer, customerName, nds, measure, clientAdress, clientBank, reserveDate, orderN) VALUES(@productID, @productName, @quantity, @price, @customer, @customerName, @nds, @measure, @clientAdress, @clientBank, @reserveDate, @orderN)", conn)
                insert.Transaction = trans
                insert.Parameters.AddWithValue("@productID", line(0))
                insert.Parameters.AddWithValue("@productName", line(1))
                insert.Parameters.AddWithValue("@quantity", line(2))
                insert.Parameters.AddWithValue("@price", line(3))
                insert.Parameters.AddWithValue("@customer", client(0))
                insert.Parameters.AddWithValue("@customerName", client(1))
                insert.Parameters.AddWithValue("@nds", line(4))
                insert.Parameters.AddWithValue("@measure", line(5))
                insert.Parameters.AddWithValue("@clientAdress", client(3))
                insert.Parameters.AddWithValue("@clientBank", client(4))
                insert.Parameters.AddWithValue("@reserveDate", received)
                insert.Parameters.AddWithValue("@orderN", orderN.ToString)
                insert.ExecuteNonQuery()
            Next
            trans.Commit()
        Catch
            trans.Rollback()
            Throw
        End Try
        Return True
    End Function

    ' обработка почты: заказы, которые покрывает свободный остаток склада
    Private Sub bw2_DoWork(ByVal sender As System.Object, ByVal e As DoWorkEventArgs) Handles bw2.DoWork
        outcome = "Обработка почты завершена"
        Dim processed As Integer = 0
        Dim orders As New List(Of String)
        Dim conn As SqlCeConnection = openDatabase()
        Try
            ' The order numbers are read in full before any processing, so processOrder works
            ' against a fixed list. Blank numbers are skipped.
            Dim pending As SqlCeDataReader = New SqlCeCommand("SELECT orderN FROM pending GROUP BY orderN", conn).ExecuteReader()
            While pending.Read()
                If pending(0).ToString.Trim <> "" Then orders.Add(pending(0).ToString)
            End While
            ' The first report shows 0 processed out of the total number of pending orders.
            bw2.ReportProgress(0, New Integer() {0, orders.Count})
            For Each orderN As String In orders
                ' A cancelled run stops between orders.
                If bw2.CancellationPending Then
                    outcome = "Обработка почты отменена"
                    Exit For
                End If
                ' An order that stock can't cover is left in pending for a later run.
                If Not coveredByStock(conn, orderN) Then Continue For
                ' processOrder runs on the worker through the UI thread's Form3. Only the exact
                ' success text counts as processed.
                If invoicer.processOrder(orderN, orderFormat) = "Заказ обработан. Счет отправлен" Then processed += 1
                bw2.ReportProgress(0, New Integer() {processed, orders.Count})
            Next
        Catch ex As Exception
            outcome = "Ошибка при обработке почты: " & ex.Message
        Finally
            conn.Close()
        End Try
    End Sub

    ' Free stock is the warehouse quantity less what is already reserved of that product.
    Private Function coveredByStock(ByVal conn As SqlCeConnection, ByVal orderN As String) As Boolean
        ' Each product of the order is compared by its summed quantity. A missing warehouse row or
        ' no reservations read as 0. For example, stock 10 with 4 reserved leaves 6, so an order
        ' for 7 fails. A single short product holds back the whole order.
        Dim cmd As New SqlCeCommand("SELECT p.productID, SUM(p.quantity), (SELECT quantity FROM warehouse WHERE productID=p.productID), (SELECT SUM(quantity) FROM reserved WHERE productID=p.productID) FROM pending p WHERE p.orderN=@orderN GROUP BY p.productID", conn)
        cmd.Parameters.AddWithValue("@orderN", orderN)
        Dim line As SqlCeDataReader = cmd.ExecuteReader()
        While line.Read()
            Dim stock As Decimal = If(IsNumeric(line(2).ToString), CDec(line(2).ToString), 0)
            Dim reserved As Decimal = If(IsNumeric(line(3).ToString), CDec(line(3).ToString), 0)
            If stock - reserved < CDec(line(1).ToString) Then Return False
        End While
        Return True
    End Function

    ''' <summary>
    ''' Both workers report an Integer pair: bw1 sends received and deleted, and bw2 sends processed
    ''' and total.
    ''' </summary>
    Private Sub bw_ProgressChanged(ByVal sender As Object, ByVal e As ProgressChangedEventArgs) Handles bw1.ProgressChanged, bw2.ProgressChanged
        Dim counts() As Integer = CType(e.UserState, Integer())
        count1.Text = counts(0).ToString
        count2.Text = counts(1).ToString
    End Sub

    Private Sub bw1_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bw1.RunWorkerCompleted
        ' In an automatic run bw1's outcome is never shown, and bw2 starts whether bw1 finished,
        ' was cancelled or failed.
        If autobilling Then
            bw2.RunWorkerAsync()
            Exit Sub
        End If
        statusmsg.Text = outcome
        Button1.Text = "Закрыть"
    End Sub

    Private Sub bw2_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bw2.RunWorkerCompleted
        ' Cleared so that a later manual run doesn't chain. Order lists are refreshed after every
        ' bw2 run, manual or automatic.
        autobilling = False
        statusmsg.Text = outcome
        Button1.Text = "Закрыть"
        obzor.showOrders()
    End Sub
End Class
