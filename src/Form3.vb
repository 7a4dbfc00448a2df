' Manages orders awaiting confirmation in a local SQL Server Compact database. It lists those
' orders, shows each order's lines with stock figures, and either cancels an order or invoices and
' approves it. Approval runs orderok, which loads the order's lines into parallel arrays and
' customer fields kept at class level. It then builds an Excel or HTML invoice in the orders
' folder, mails it with sendAnswer, and moves the rows from pending to reserved in one
' transaction. SMTP settings must be copied by copySettings on the UI thread before orderok runs.
' The outcome travels in strerror, which is preset to the success text, overwritten by failure
' paths, and shown when bw3 completes.
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports System.Threading
Imports Microsoft.Office.Interop
Imports System.IO
Imports System.Reflection
Public Class Form3

    ''' <summary>
    ''' A new message replaces this one on every sendAnswer call and is disposed after sending, so
    ''' it only lives for one send.
    ''' </summary>
    Dim mail2 As New Net.Mail.MailMessage
    ''' <summary>
    ''' sendAnswer reads only these fields, never the Form1 controls; they keep the values from the
    ''' last copySettings call.
    ''' </summary>
    Dim smtpservname As String
    Dim smtpport As Integer
    Dim useremail As String
    Dim passemail As String
    Dim smtpsubj As String
    Dim smtptxt As String
    ''' <summary>
    ''' Copied straight into SmtpClient.EnableSsl.
    ''' </summary>
    Dim sslilinet As Boolean
    ''' <summary>
    ''' Client ID used to look up the recipient address in the clients table. Like the other
    ''' customer fields, it holds the value from the last order line read.
    ''' </summary>
    Dim customer2 As String
    Dim customerName2 As String
    Dim customerAdress2 As String
    Dim customerBank2 As String
    Dim customerEmail2 As String
    ''' <summary>
    ''' Parallel arrays: index i in each array describes the same order line. orderok resizes them
    ''' to exactly the number of lines read.
    ''' </summary>
    Dim product2() As String
    Dim productNames2() As String ' массив наименований товара
    Dim productMeasure2() As String
    Dim strquantity2() As String ' массив количеств в текстовом формате
    ''' <summary>
    ''' Parsed with CInt from strquantity2, so a quantity text that is not a whole number throws in
    ''' orderok.
    ''' </summary>
    Dim quantity2() As Integer ' массив количеств в числовом формате
    Dim price2() As Decimal
    Dim nds2() As String
    Dim orderN2 As String ' переменная с номером рабочего заказа
    ''' <summary>
    ''' Returned by processOrder and written into the waiting dialog's label when bw3 completes.
    ''' </summary>
    Dim strerror As String ' сообщение об ошибке
    ''' <summary>
    ''' "EXCEL" or "HTML". Picks both the invoice builder and the attachment extension (.xls or
    ''' .html).
    ''' </summary>
    Dim OrderFormat2 As String ' переменная с форматом заказа ( или эксель, или html )


    ''' <summary>
    ''' Closing is refused while bw3 runs, because the worker still uses this form's fields and
    ''' connection.
    ''' </summary>
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' если еще идет обработка ответа, отвечаем отказом на закрытие формы
        If bw3.IsBusy Then
            MsgBox("Дождитесь окончания обработки заказа!", MsgBoxStyle.Information, "Повторите через несколько секунд")
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' One connection is shared by listing, detail view, cancelling and processing. Each user opens
    ''' it if needed and closes it when done.
    ''' </summary>
    Private myConnect As New SqlCeConnection() ' соединение с базой данных

    Private Sub Form3_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Определяем формат файла счета
        If Form1.RadioExcel.Checked Then
            ' Read only here and in processOrder, so a later change to Form1's radio buttons does
            ' not affect this form's processing.
            OrderFormat2 = "EXCEL"
        Else
            OrderFormat2 = "HTML"
        End If

        'Строка соединения с базой
        myConnect.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"

        'Отображаем список заказов
        pokazat()

    End Sub


    ' загружаем список заказов, ожидающих подтверждения
    Public Sub pokazat()
        ' Detached while rows are cleared and refilled, so SelectionChanged does not query details
        ' for each intermediate selection. It is reattached below.
        RemoveHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
        Try
            If myConnect.State <> ConnectionState.Open Then
                myConnect.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                If myConnect.State <> ConnectionState.Closed Then
                    myConnect.Close()
                End If
            Catch
            End Try
            Exit Sub
        End Try
        orderInfo.Rows.Clear()
        DataGridView2.Rows.Clear()
        ' Groups pending lines by order number. MAX yields a single date and customer name per
        ' order for the columns that are not grouped.
        Dim myCommand As SqlCeCommand = New SqlCeCommand("SELECT pending.orderN, MAX(pending.reserveDate) AS maxreserveDate, MAX(pending.customerName) AS clientName FROM pending GROUP BY pending.orderN", myConnect)
        Dim myReader As SqlCeDataReader = myCommand.ExecuteReader
        While myReader.Read()

            ' Rows with a blank order number are skipped, so every listed row carries a number the
            ' other handlers can use.
            If myReader.Item(0).ToString.Trim <> "" Then
                ' Вынесем номер в таблицу
                Dim rowarr(2) As String
                rowarr.SetValue(myReader.Item(0).ToString, 0)
                Dim strdate As String = myReader.Item(1).ToString
                ' Keeps the first ten characters of the date-time text, which is the date part. A
                ' value shorter than ten characters is kept whole.
                strdate = Strings.Left(strdate, 10)
                rowarr.SetValue(strdate, 1)
                rowarr.SetValue(myReader.Item(2).ToString, 2)
                orderInfo.Rows.Add(rowarr)
            End If
        End While
        Try
            If myConnect.State <> ConnectionState.Closed Then
                myConnect.Close()
            End If
        Catch
        End Try
        ' Selects the first row while the handler is still detached, so no detail query runs yet.
        If orderInfo.RowCount > 0 Then
            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells.Item(0)
        End If

        ' The selection is cleared and then set again after the handler is reattached.
        ' SelectionChanged therefore fires once and fills DataGridView2 with the first order's
        ' lines.
        If orderInfo.RowCount > 0 Then
            If Not (orderInfo.CurrentCell Is Nothing) Then
                orderInfo.CurrentCell.Selected = False
            End If

            ' отображаем заказ
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged

            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells.Item(0)

            orderInfo.Focus()
        Else
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged

            ' With no current cell, the approve, cancel and selection handlers all treat the grid
            ' as empty and do nothing.
            orderInfo.CurrentCell = Nothing
        End If


    End Sub

    ' подтверждение заказа
    Private Sub approveOrder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles approveOrder.Click
        ' убеждаемся, что еще не запущена обработка заказа
        If bw3.IsBusy Then
            ' Only one order is processed at a time.
            Exit Sub
        End If

        ' если пустой грид
        If orderInfo.CurrentCell Is Nothing Then
            Exit Sub
        End If

        If Not obzor.checkdirexist() Then
            MsgBox("В директории расположения программы папка orders для сохранения счетов", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If
        ' The required template follows the current radio choice in Form1.
        If Form1.RadioHTML.Checked And Not obzor.chekfileexist(Application.StartupPath & "\template.html") Then
            MsgBox("В директории расположения программы отсутствует файл шаблона счета на оплату template.html", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If
        If Form1.RadioExcel.Checked And Not obzor.chekfileexist(Application.StartupPath & "\template.xlt") Then
            MsgBox("В директории расположения программы отсутствует файл шаблона счета на оплату template.xlt", MsgBoxStyle.Exclamation, "Внимание!")
            Exit Sub
        End If
        ' Demands code-access write permission on the orders folder, where both invoice builders
        ' save.
        Dim fileIOperms As New Security.Permissions.FileIOPermission(Security.Permissions.FileIOPermissionAccess.Write, Application.StartupPath & "\orders")
        Try
            fileIOperms.Demand()
        Catch ex As Security.SecurityException
            MsgBox("Нет доступа для записи в папку orders", MsgBoxStyle.Critical, "Внимание!")

        End Try

        ' если пустая строка
        If String.IsNullOrEmpty(orderInfo(0, orderInfo.CurrentCell.RowIndex).Value) Then
            Exit Sub
        End If

        ' убеждаемся, что в настройках указаны все необходимые настройки
        If Form1.SMTPtxt.Text.Trim = "" Then
            MsgBox("Не указан сервер SMTP", MsgBoxStyle.Information, "Внимание!")
            Exit Sub
        End If
        If Form1.TextBox3.Text.Trim = "" Then
            MsgBox("В настройках не указан пароль!", MsgBoxStyle.Information, "Ой!")
            Exit Sub
        End If
        If Form1.TextBox2.Text.Trim = "" Then
            MsgBox("В настройках не указан адрес e-mail", MsgBoxStyle.Information, "Ой!")
            Exit Sub
        End If

        ' Settings are copied here, on the UI thread, before any processing reads them.
        copySettings()
        orderN2 = orderInfo(0, orderInfo.CurrentCell.RowIndex).Value.ToString()
        ' Preset success text. It stays only if no later step overwrites it.
        strerror = "Заказ обработан. Счет отправлен"
        frmMsg.Label1.Text = "Ждите... Идет обработка заказа"
        ' Shown modally. bw3_RunWorkerCompleted later writes the outcome into this dialog's label.
        frmMsg.ShowDialog()

    End Sub

    ''' <summary>
    ''' Copies what sendAnswer needs from the settings, on the UI thread, before a worker starts.
    ''' </summary>
    Public Sub copySettings()
        ' убеждаемся, что порт указан числом
        If IsNumeric(Form1.SMTPPORTtxt.Text) Then
            ' IsNumeric accepts decimal text, which CInt rounds; for example "25.7" becomes port
            ' 26. Text that is not numeric, such as "abc", falls back to 25, and that value is
            ' written back to Form1.
            smtpport = CInt(Form1.SMTPPORTtxt.Text)
        Else
            smtpport = 25
            Form1.SMTPPORTtxt.Text = "25"
        End If

        ' получаем текст рассылки
        smtpservname = Form1.SMTPtxt.Text
        smtpsubj = Form1.txtSubject.Text
        smtptxt = Form1.txtPisma.Text
        useremail = Form1.TextBox2.Text
        passemail = Form1.TextBox3.Text

        ' Reset first, so an unchecked box clears a True left by an earlier call.
        sslilinet = False
        ' узнаем, нужно ли использовать ssl
        If Form1.CheckBox1.Checked Then
            sslilinet = True
        End If
    End Sub

    ''' <summary>
    ''' Lets another worker (frmInfo's processing) run orderok for one order, after copySettings
    ''' on the UI thread; format is what Form3_Load fixes. Hands back the outcome.
    ''' </summary>
    Public Function processOrder(ByVal orderN As String, ByVal format As String) As String
        ' Repeats the setup that Form3_Load and approveOrder_Click perform, then runs orderok
        ' synchronously on the calling thread.
        OrderFormat2 = format
        myConnect.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"
        orderN2 = orderN
        strerror = "Заказ обработан. Счет отправлен"
        orderok()
        Return strerror
    End Function

    ' обрабатываем заказ
    Public Sub orderok()
        ' If the connection cannot be opened, processing stops here without reading the order.
        Try
            If myConnect.State <> ConnectionState.Open Then
                myConnect.Open()
            End If
        Catch
            Try
                If myConnect.State <> ConnectionState.Closed Then
                    myConnect.Close()
                End If
            Catch
            End Try
            Exit Sub
        End Try


        ' Reads every line of the order, together with the customer data stored on each line.
        Dim myCommand2 As SqlCeCommand = New SqlCeCommand("SELECT productID, productName, quantity, price, customer, customerName, nds, measure, clientAdress, clientBank FROM pending WHERE pending.orderN=@orderN", myConnect)
        myCommand2.Parameters.AddWithValue("@orderN", orderN2)
        Dim myReader2 As SqlCeDataReader = myCommand2.ExecuteReader
        ' Shrinks each array to one element, so lines from a previously processed order do not
        ' remain.
        ReDim product2(0)
        ReDim productNames2(0) ' массив наименований товара
        ReDim productMeasure2(0)
        ReDim strquantity2(0) ' массив количеств в текстовом формате
        ReDim quantity2(0) ' массив количеств в числовом формате
        ReDim price2(0)
        ReDim nds2(0) ' массив ставки НДС

        Dim i2 As Integer = 0 ' переменная для подсчета количества строк в заказе
        While myReader2.Read()
            ' Grows each array by one per row read. After three rows, i2 is 3 and the arrays hold
            ' indices 0 to 2.
            ReDim Preserve product2(i2)
            ReDim Preserve productNames2(i2) ' массив наименований товара
            ReDim Preserve productMeasure2(i2)
            ReDim Preserve strquantity2(i2) ' массив количеств в текстовом формате
            ReDim Preserve quantity2(i2) ' массив количеств в числовом формате
            ReDim Preserve price2(i2)
            ReDim Preserve nds2(i2) ' массив ставки НДС
            ' The customer fields are overwritten on every row, so after the loop they hold the
            ' values from the last row.
            customerAdress2 = ""
            customerBank2 = ""
            customerName2 = ""
            customerEmail2 = ""
            product2(i2) = myReader2.Item(0).ToString
            productNames2(i2) = myReader2.Item(1).ToString
            strquantity2(i2) = myReader2.Item(2).ToString
            quantity2(i2) = CInt(strquantity2(i2))
            ' CDec parses the text using the current culture's decimal separator. Unparsable text
            ' throws, and the exception reaches bw3 as e.Error.
            price2(i2) = CDec(myReader2.Item(3).ToString)
            customer2 = myReader2.Item(4).ToString
            customerName2 = myReader2.Item(5).ToString
            If customerName2 Is Nothing Then
                customerName2 = ""
            End If
            nds2(i2) = myReader2.Item(6).ToString
            If nds2(i2) Is Nothing Then
                nds2(i2) = "0"
            End If
            productMeasure2(i2) = myReader2.Item(7).ToString
            If productMeasure2(i2) Is Nothing Then
                productMeasure2(i2) = ""
            End If
            customerAdress2 = myReader2.Item(8).ToString
            If customerAdress2 Is Nothing Then
                customerAdress2 = ""
            End If
            customerBank2 = myReader2.Item(9).ToString
            If customerBank2 Is Nothing Then
                customerBank2 = ""
            End If
            i2 = i2 + 1
        End While
        ' A cancellation before anything is written leaves the order in pending.
        If bw3.CancellationPending Then
            Exit Sub
        End If
        ' получаем адрес получателя
        Dim myCommand4 As SqlCeCommand = New SqlCeCommand("SELECT clientEmail FROM clients WHERE clientID=@clientID", myConnect)
        ' Looks up the recipient by the client ID taken from the order lines.
        myCommand4.Parameters.AddWithValue("@clientID", customer2.ToString)
        Dim myReader4 As SqlCeDataReader = myCommand4.ExecuteReader
        ' A client missing from the clients table leaves the address empty.
        If myReader4.Read() Then
            customerEmail2 = myReader4.Item(0).ToString
        End If

        ' если у клиента не указан e-mail
        If customerEmail2.Trim = "" Then
            ' Without an address, no invoice is built or sent and the order stays in pending.
            strerror = "Клиент без адреса e-mail" & vbNewLine & "Отправка счета невозможна"
        Else
            If bw3.CancellationPending Then
                Exit Sub
            End If
            'Формируем счет на оплату
            If OrderFormat2 = "EXCEL" Then
                ' A False result stops processing; the builder has already put its reason into
                ' strerror.
                If Not makeORDER2() Then Exit Sub
            Else
                If Not makeORDERhtml2() Then Exit Sub
            End If

        End If
    End Sub

    Private Sub NAR(ByVal o As Object)
        Try
            ' Decrements the COM wrapper's reference count. Errors, such as those for a non-COM
            ' object, are ignored.
            System.Runtime.InteropServices.Marshal.ReleaseComObject(o)
        Catch
        Finally
            o = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Fills &lt;ordern&gt;, &lt;orderdate&gt;, &lt;clientline1&gt;..&lt;clientline3&gt; and
    ''' &lt;order&gt; in the template. Returns False only when reading the template, building the
    ''' text, or opening or writing the file fails.
    ''' </summary>
    Public Function makeORDERhtml2() As Boolean

        Dim strsend As String = ""
        Dim SummaPrice As Decimal = 0
        Dim re As StreamReader
        Try
            re = New StreamReader(Application.StartupPath & "\template.html")
            ' The whole template is read into one string, and the placeholders are replaced in it.
            strsend = re.ReadToEnd
            re.Close()
        Catch ex As Exception
            strerror = "Не найден файл template.html либо, возможно," & vbNewLine & "он недоступен для чтения"
            Return False
        End Try
        ' формируем html счет
        Try
            ' Replace changes every occurrence and compares case-sensitively.
            strsend = Replace(strsend, "<ordern>", orderN2)
            ' Day and month are not zero-padded; for example, day 5 of month 3 gives "5.3."
            ' followed by the year.
            strsend = Replace(strsend, "<orderdate>", Now.Day.ToString + "." + Now.Month.ToString + "." + Now.Year.ToString)
            strsend = Replace(strsend, "<clientline1>", customerName2)
            strsend = Replace(strsend, "<clientline2>", customerAdress2)
            strsend = Replace(strsend, "<clientline3>", customerBank2)
            ' Формируем строку с перечнем заказанных товаров
            Dim strproduct As String = ""

            ' product2.Length equals the number of order lines read by orderok.
            For i2 As Integer = 0 To product2.Length - 1
                strproduct = strproduct & "<tr>"
                ' "&" is escaped first so the "&lt;" and "&gt;" added afterwards are not escaped
                ' again; "A&B<1>" becomes "A&amp;B&lt;1&gt;".
                strproduct = strproduct & "<td>" & Replace(Replace(Replace(productNames2(i2).ToString, "&", "&amp;"), "<", "&lt;"), ">", "&gt;") & "</td>"
                strproduct = strproduct & "<td>" & Replace(Replace(Replace(productMeasure2(i2).ToString, "&", "&amp;"), "<", "&lt;"), ">", "&gt;") & "</td>"
                strproduct = strproduct & "<td>" & strquantity2(i2).ToString & "</td>"
                strproduct = strproduct & "<td>" & price2(i2).ToString & "</td>"
                strproduct = strproduct & "<td>" & nds2(i2).ToString & "</td>"
                ' The running total is rounded to two decimals after each addition, while the line
                ' cell is not. For example, price 10.505 × quantity 2 shows 21.010 in the line and
                ' adds 21.01 to the total.
                SummaPrice = SummaPrice + (price2(i2) * quantity2(i2))
                SummaPrice = Math.Round(SummaPrice, 2)
                strproduct = strproduct & "<td>" & (price2(i2) * quantity2(i2)).ToString & "</td>"
                strproduct = strproduct & "</tr>"
            Next


            ' Five empty cells put the total in the sixth column, under the line totals.
            strproduct = strproduct & "<tr><td></td><td></td><td></td><td></td><td></td><td>" + SummaPrice.ToString + "</td></tr>"
            strsend = Replace(strsend, "<order>", strproduct)
        Catch
            strerror = "Произошла ошибка при создании текста счета"
            Return False
        End Try
        ' создаем файл счета
        Dim writer As StreamWriter = Nothing
        Try
            ' Overwrites any earlier invoice for the same order number, writing the text in the
            ' Windows-1251 code page.
            writer = My.Computer.FileSystem.OpenTextFileWriter(Application.StartupPath & "\orders\" & orderN2 & ".html", False, System.Text.Encoding.GetEncoding(1251))
            writer.Write(strsend)
        Catch ex As Exception
            ' A partly written invoice is closed and not sent.
            Try
                ' If the open failed, writer is Nothing; the resulting error is swallowed here.
                writer.Close()
            Catch
            End Try
            writer = Nothing
        End Try
        ' A null writer means the file could not be opened or written.
        If writer IsNot Nothing Then
            writer.Close()
        Else
            strerror = "Произошла ошибка при создании файла счета" & vbNewLine & "Проверьте, доступна ли для записи папка orders"
            Return False
        End If

        ' Отправляем счет клиенту

        If sendAnswer() Then
            ' перемещаем заказ из pending в reserved
            If bw3.CancellationPending Then
                ' Exit Function returns False, the Boolean default, and the order stays in
                ' pending.
                Exit Function
            End If
            Try
                If myConnect.State <> ConnectionState.Open Then
                    myConnect.Open()
                End If
            Catch
                Try
                    If myConnect.State <> ConnectionState.Closed Then
                        myConnect.Close()
                    End If
                Catch
                End Try
                Return False
            End Try
            ' The insert and delete share one transaction, so the order ends up either wholly in
            ' reserved or still wholly in pending.
            Dim sqlt As SqlCeTransaction = myConnect.BeginTransaction()
            If bw3.CancellationPending Then
                ' Closing the connection without a commit leaves no rows moved.
                myConnect.Close()
                Exit Function
            End If

            Try
                ' Only the listed columns are copied to reserved. VAT, measure, address and bank
                ' are not copied.
                Dim myCommand3 As SqlCeCommand = New SqlCeCommand("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN) (SELECT productID, productName, quantity, price, customer, customerName, reserveDate, orderN FROM pending WHERE orderN=@orderN)", myConnect)
                myCommand3.Parameters.AddWithValue("@orderN", orderN2)
                myCommand3.Transaction = sqlt
                myCommand3.ExecuteNonQuery()

                myCommand3.CommandText = "DELETE FROM pending WHERE orderN=@orderN"
                myCommand3.Transaction = sqlt
                myCommand3.ExecuteNonQuery()
                sqlt.Commit()
            Catch ex As Exception
                ' After a rollback the rows stay in pending; strerror reports the failure, yet the
                ' function still returns True.
                sqlt.Rollback()
                strerror = "Заказ не обработан. Ошибка записи в резерв."
            End Try
            If myConnect.State <> ConnectionState.Closed Then
                myConnect.Close()
            End If
        End If
        ' Also returned when sendAnswer failed; strerror then holds the send error.
        Return True
    End Function

    Public Function makeORDER2() As Boolean
        If bw3.CancellationPending Then
            ' Exit Function returns False, so orderok stops.
            Exit Function
        End If
        Dim oExcel As New Excel.Application
        If oExcel Is Nothing Then
            strerror = "Ошибка экспорта в Excel" & vbNewLine & "Возможно, у вас в компьютере установлена версия Excel более старая чем 2003"
            Return False
        End If

        Dim oBooks As Microsoft.Office.Interop.Excel.Workbooks = oExcel.Workbooks
        Dim oBook As Microsoft.Office.Interop.Excel.Workbook
        Dim oSheet As Microsoft.Office.Interop.Excel.Worksheet

        Try
            ' Adding a workbook from the .xlt creates a new book based on the template and leaves
            ' the template file unchanged.
            oBook = oBooks.Add((Application.StartupPath & "\template.xlt"))
            ' A template without this sheet name throws, which the Catch below handles.
            oSheet = oBook.Worksheets("заказ")
            oSheet.Activate()

            ' Layout used: row 1 column 6 holds the order number, row 2 column 6 the date, and
            ' rows 10 to 12 column 2 the client name, address and bank.
            oSheet.Range(oSheet.Cells(1, 6), oSheet.Cells(1, 6)).Value = orderN2
            oSheet.Range(oSheet.Cells(10, 2), oSheet.Cells(10, 2)).Value = customerName2
            oSheet.Range(oSheet.Cells(11, 2), oSheet.Cells(11, 2)).Value = customerAdress2
            oSheet.Range(oSheet.Cells(12, 2), oSheet.Cells(12, 2)).Value = customerBank2
            oSheet.Range(oSheet.Cells(2, 6), oSheet.Cells(2, 6)).Value = Now.Day.ToString + "." + Now.Month.ToString + "." + Now.Year.ToString


            ' Line i goes to row 17 + i, so the third line lands in row 19. Column 5 is not
            ' written.
            For i As Integer = 0 To product2.Length - 1
                oSheet.Range(oSheet.Cells(17 + i, 2), oSheet.Cells(17 + i, 2)).Value = productNames2(i).ToString
                oSheet.Range(oSheet.Cells(17 + i, 3), oSheet.Cells(17 + i, 3)).Value = productMeasure2(i).ToString
                oSheet.Range(oSheet.Cells(17 + i, 4), oSheet.Cells(17 + i, 4)).Value = strquantity2(i).ToString
                oSheet.Range(oSheet.Cells(17 + i, 6), oSheet.Cells(17 + i, 6)).Value = price2(i).ToString
                oSheet.Range(oSheet.Cells(17 + i, 7), oSheet.Cells(17 + i, 7)).Value = nds2(i).ToString
            Next

            ' With alerts off, SaveAs replaces an existing file of the same name without
            ' prompting.
            oExcel.DisplayAlerts = False
            oBook.SaveAs((Application.StartupPath & "\orders\" & orderN2 & ".xls"), Excel.XlFileFormat.xlWorkbookNormal, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Excel.XlSaveAsAccessMode.xlNoChange, Missing.Value, Missing.Value, Missing.Value, Missing.Value, Missing.Value)
            oExcel.DisplayAlerts = True
        Catch
            ' Excel is closed, without saving, also when filling or saving the book fails.
            oExcel.DisplayAlerts = False
            oExcel.Quit()
            NAR(oExcel)
            ' Rethrown, the error leaves orderok and reaches bw3_RunWorkerCompleted as e.Error.
            Throw
        End Try

        ' Releases the sheet, book, collection and application in turn; Close(False) discards
        ' unsaved changes.
        NAR(oSheet)
        oBook.Close(False)
        NAR(oBook)
        NAR(oBooks)
        oExcel.Quit()
        NAR(oExcel)
        ' A pause followed by a forced collection and finalizer run, which release remaining COM
        ' wrappers before the invoice is mailed.
        Threading.Thread.Sleep(2500)
        GC.Collect()
        GC.WaitForPendingFinalizers()

        If bw3.CancellationPending Then
            Exit Function
        End If
        ' отправляем письмо клиенту
        If sendAnswer() Then
            ' перемещаем заказ из pending в reserved
            If bw3.CancellationPending Then
                Exit Function
            End If
            Try
                If myConnect.State <> ConnectionState.Open Then
                    myConnect.Open()
                End If
            Catch
                Try
                    If myConnect.State <> ConnectionState.Closed Then
                        myConnect.Close()
                    End If
                Catch
                End Try
                ' Unlike the cancellation exits, this path records a reason before returning
                ' False.
                strerror = "Заказ не обработан. Ошибка записи в резерв."
                Return False
            End Try
            Dim sqlt As SqlCeTransaction = myConnect.BeginTransaction()
            If bw3.CancellationPending Then
                myConnect.Close()
                Exit Function
            End If
            Try
                Dim myCommand3 As SqlCeCommand = New SqlCeCommand("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN) (SELECT productID, productName, quantity, price, customer, customerName, reserveDate, orderN FROM pending WHERE orderN=@orderN)", myConnect)
                myCommand3.Parameters.AddWithValue("@orderN", orderN2)
                myCommand3.Transaction = sqlt
                myCommand3.ExecuteNonQuery()

                myCommand3.CommandText = "DELETE FROM pending WHERE orderN=@orderN"
                myCommand3.Transaction = sqlt
                myCommand3.ExecuteNonQuery()
                sqlt.Commit()
            Catch ex As Exception
                sqlt.Rollback()
                strerror = "Заказ не обработан. Ошибка записи в резерв."
            End Try
            If myConnect.State <> ConnectionState.Closed Then
                myConnect.Close()
            End If
        End If
        ' Also returned when sendAnswer failed; strerror then holds the send error.
        Return True

    End Function


    ' Отправляем заказ
    Public Function sendAnswer() As Boolean
        If bw3.CancellationPending Then
            ' A cancelled run sends nothing and leaves the order in pending.
            Return False
        End If
        Dim SmtpMail As New Net.Mail.SmtpClient
        ' 240000 ms gives each Send call up to four minutes.
        SmtpMail.Timeout = 240000
        SmtpMail.Credentials = New System.Net.NetworkCredential(useremail, passemail)
        SmtpMail.Port = smtpport
        SmtpMail.Host = smtpservname


        ' Указываем smtp серверу, нужно ли использовать SSL
        If sslilinet Then
            SmtpMail.EnableSsl = True
        Else
            SmtpMail.EnableSsl = False
        End If

        mail2 = New Net.Mail.MailMessage()
        Try

            mail2.From = New System.Net.Mail.MailAddress(useremail)
            ' The address text is parsed here, and an invalid format throws into the outer Catch.
            mail2.To.Add(customerEmail2)
            mail2.Subject = smtpsubj
            mail2.SubjectEncoding = System.Text.Encoding.UTF8
            mail2.Body = smtptxt
            mail2.BodyEncoding = System.Text.Encoding.UTF8
            Try
                If OrderFormat2 = "EXCEL" Then
                    ' An invoice file that cannot be attached stops the send.
                    mail2.Attachments.Add(New System.Net.Mail.Attachment(Application.StartupPath & "\orders\" & orderN2 & ".xls"))
                Else
                    mail2.Attachments.Add(New System.Net.Mail.Attachment(Application.StartupPath & "\orders\" & orderN2 & ".html"))
                End If
            Catch
                ' While cancelling, strerror is left alone, so the text set by bw3_ProgressChanged
                ' stays.
                If Not bw3.CancellationPending Then strerror = "Не удалось приложить файл счета к письму." & vbNewLine & "Счет не отправлен!"
                Throw
            End Try
            ' Asks the server for a delivery status notice only on failure.
            mail2.DeliveryNotificationOptions = Net.Mail.DeliveryNotificationOptions.OnFailure
            ' Replies go to the sender's own address.
            mail2.ReplyTo = New System.Net.Mail.MailAddress(useremail)
            SmtpMail.Send(mail2)

        Catch ex As Exception
            ' Disposing the attachments releases their hold on the invoice file.
            mail2.Attachments.Dispose()
            mail2.Dispose()
            ' VB fills Err from the caught exception. Number 13 reports a bad client address and 5
            ' a sending failure. Any other number keeps strerror as it was, such as the attachment
            ' message set above.
            If Err.Number = 13 And Not bw3.CancellationPending Then
                strerror = "У клиента неверный формат адреса электронной почты" & vbNewLine & "Счет не отправлен!"
            End If
            If Err.Number = 5 And Not bw3.CancellationPending Then
                strerror = "Сбой при отправке сообщения электронной почты." & vbNewLine & "Счет не отправлен!"
            End If
            Return False
        End Try
        ' Disposing on success too releases the invoice file for later overwriting.
        mail2.Attachments.Dispose()
        mail2.Dispose()
        Return True
    End Function


    ''' <summary>
    ''' Runs orderok on the worker thread. An unhandled exception in it arrives as e.Error in
    ''' bw3_RunWorkerCompleted.
    ''' </summary>
    Private Sub bw3_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bw3.DoWork
        orderok()
    End Sub

    ''' <summary>
    ''' Any progress report is treated as a cancellation notice: it changes the dialog text and sets
    ''' the cancelled message.
    ''' </summary>
    Private Sub bw3_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bw3.ProgressChanged
        frmMsg.Label1.Text = "Идет отмена обработки заказа"
        strerror = "Обработка заказа была отменена"
    End Sub

    ''' <summary>
    ''' Reloading removes a moved order from the list and shows the outcome text in the waiting
    ''' dialog. A worker that stopped on an error shows the error instead of the preset success.
    ''' </summary>
    Private Sub bw3_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bw3.RunWorkerCompleted
        If e.Error IsNot Nothing Then strerror = "Заказ не обработан" & vbNewLine & e.Error.Message
        frmMsg.Label1.Text = strerror
        pokazat()
        obzor.showOrders()
    End Sub

    ' отмена заказа
    Private Sub deleOrder_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles deleOrder.Click
        ' если еще идет обработка заказа
        If bw3.IsBusy Then
            MsgBox("Дождитесь окончания обработки заказа!", MsgBoxStyle.Information, "Повторите через несколько секунд")
            Exit Sub
        End If

        ' если пустой грид
        If orderInfo.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' если пустая строка
        If String.IsNullOrEmpty(orderInfo(0, orderInfo.CurrentCell.RowIndex).Value) Then
            Exit Sub
        End If

        ' перемещаем заказ из pending в cancelled
        ' устанавливаем соединение
        Try
            ' If the connection cannot be opened, the order is left as it is, with no message.
            If myConnect.State <> ConnectionState.Open Then
                myConnect.Open()
            End If
        Catch ex As Exception
            Try
                If myConnect.State <> ConnectionState.Closed Then
                    myConnect.Close()
                End If
            Catch
            End Try
            Exit Sub
        End Try
        ' создаем объект транзакция
        Dim sqlt As SqlCeTransaction = myConnect.BeginTransaction()
        ' The copy into cancelled and the delete from pending commit together, so the order cannot
        ' appear in both tables.
        Try
            Dim myCommand3 As SqlCeCommand = New SqlCeCommand("INSERT INTO cancelled(productID,productName,quantity,price,customer,customerName,reserveDate,orderN) (SELECT productID,productName,quantity,price,customer,customerName,reserveDate,orderN FROM pending WHERE orderN=@orderN)", myConnect)
            myCommand3.Parameters.AddWithValue("@orderN", orderInfo(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
            myCommand3.Transaction = sqlt
            myCommand3.ExecuteNonQuery()
            myCommand3.CommandText = "DELETE FROM pending WHERE orderN=@orderN"
            myCommand3.Transaction = sqlt
            myCommand3.ExecuteNonQuery()
            sqlt.Commit()
        Catch ex As Exception
            ' After a rollback the order stays in pending, and no message is shown.
            sqlt.Rollback()
        End Try
        If myConnect.State <> ConnectionState.Closed Then
            myConnect.Close()
        End If

        ' Reloading removes the cancelled order from the list and refreshes the details of the
        ' first row.
        pokazat()
    End Sub


    Private Sub orderInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles orderInfo.KeyDown
        ' Tab presses in the order list are marked handled in the KeyDown event.
        If e.KeyCode = Keys.Tab Then
            e.Handled = True
        End If
    End Sub

    Private Sub orderInfo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles orderInfo.SelectionChanged
        ' изменился выбор какой-то строки
        ' нужно отобразить товары в заказе
        Try
            If myConnect.State <> ConnectionState.Open Then
                myConnect.Open()
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
            Try
                If myConnect.State <> ConnectionState.Closed Then
                    myConnect.Close()
                End If
                Exit Sub
            Catch
            End Try
        End Try
        ' Cleared before the checks, so an empty or blank selection leaves the details grid empty.
        DataGridView2.Rows.Clear()

        ' если пустой грид
        If orderInfo.CurrentCell Is Nothing Then
            Exit Sub
        End If

        ' если пустая строк
        If String.IsNullOrEmpty(orderInfo(0, orderInfo.CurrentCell.RowIndex).Value) Then
            Exit Sub
        End If
        ' Reused for each product; all seven slots are rewritten on every row before it is added.
        Dim rowarr(6) As String
        ' The inner join omits products with no warehouse row. Grouping by product, with MAX,
        ' gives the ordered quantity and price plus the warehouse quantity and in-transit figures.
        Dim myCommand As SqlCeCommand = New SqlCeCommand("SELECT pending.productID, MAX(pending.productName), MAX(pending.quantity) AS maxquantity, MAX(pending.price) AS maxprice, MAX(warehouse.quantity) AS maxquantity1, MAX(warehouse.inTransiT) AS maxinTransiT FROM warehouse INNER JOIN pending ON warehouse.productID = pending.productID WHERE pending.orderN=@orderN GROUP BY pending.ProductID", myConnect)
        myCommand.Parameters.AddWithValue("@orderN", orderInfo(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
        Dim myReader As SqlCeDataReader = myCommand.ExecuteReader
        While myReader.Read()
            rowarr.SetValue(myReader.Item(0).ToString, 0)
            rowarr.SetValue(myReader.Item(1).ToString, 1)
            rowarr.SetValue(myReader.Item(2).ToString, 2)
            rowarr.SetValue(myReader.Item(3).ToString, 3)
            rowarr.SetValue(myReader.Item(4).ToString, 4)
            rowarr.SetValue(myReader.Item(5).ToString, 5)

            ' Sums the reserved quantity of this product across all orders. With no reserved rows,
            ' SUM yields NULL, which shows as an empty cell.
            Dim myCommand2 As SqlCeCommand = New SqlCeCommand("SELECT sum(reserved.quantity) FROM reserved WHERE reserved.productID=@productID", myConnect)
            myCommand2.Parameters.AddWithValue("@productID", myReader.Item(0).ToString)
            Dim myReader2 As SqlCeDataReader = myCommand2.ExecuteReader
            myReader2.Read()
            rowarr.SetValue(myReader2.Item(0).ToString, 6)
            DataGridView2.Rows.Add(rowarr)
        End While
        If myConnect.State <> ConnectionState.Closed Then
            myConnect.Close()
        End If
    End Sub

End Class
