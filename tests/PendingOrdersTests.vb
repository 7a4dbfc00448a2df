Imports System.IO
Imports System.Text

Public Class PendingOrdersTests

    ''' <summary>Two products, a client with an e-mail address and one without, and order 10 of client C1.</summary>
    Public Shared Sub Arrange()
        UI.ClearDatabase()
        UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P1', 'Гвозди', 10.5, 5, 7, 18, 'кг')")
        UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P2', 'Шурупы', 3, 9, 0, 10, 'шт')")
        UI.Exec("INSERT INTO clients(clientID, clientName, clientEmail, discount, clientAdress, clientBank) VALUES('C1', 'ООО Ромашка', 'buyer@example.com', 0, 'г. Тверь', 'р/с 123')")
        UI.Exec("INSERT INTO clients(clientID, clientName, clientEmail, discount, clientAdress, clientBank) VALUES('C2', 'ИП Лютик', '', 0, '', '')")
        Pending("10", "C1", "ООО Ромашка")
    End Sub

    ''' <summary>
    ''' Every order gets the same two lines, 3 × 10.5 of P1 and 2 × 3 of P2, totalling 37.5. Each
    ''' line carries C1's address and bank whichever client is passed, plus the fixed reserve date.
    ''' </summary>
    Public Shared Sub Pending(ByVal orderN As String, ByVal client As String, ByVal name As String)
        For Each line As Object() In {New Object() {"P1", "Гвозди", 3, 10.5, 18, "кг"}, New Object() {"P2", "Шурупы", 2, 3, 10, "шт"}}
            UI.Exec("INSERT INTO pending(productID, productName, quantity, price, nds, measure, customer, customerName, clientAdress, clientBank, reserveDate, orderN) VALUES(@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, 'г. Тверь', 'р/с 123', @p8, @p9)",
                    line(0), line(1), line(2), line(3), line(4), line(5), client, name, New Date(2026, 12, 2, 9, 30, 0), orderN)
        Next
    End Sub

    ''' <summary>Opens "Ожидающие заказы" from the main window and runs the steps in it.</summary>
    Public Shared Sub InPending(ByVal steps As Action(Of emailclient.Form3))
        ' Form3 is closed in Finally, so a failed step still closes it and lets the Button1 click
        ' below return. The answer is set up before that click because the click opens Form3.
        UI.Answer(Of emailclient.Form3)(Sub(f)
                                             Try
                                                 steps(f)
                                             Finally
                                                 f.Close()
                                             End Try
                                         End Sub)
        UI.Main().Button1.PerformClick()
    End Sub

    ''' <summary>Approves the selected order and hands back the outcome that the waiting dialog shows.</summary>
    Public Shared Function Approve(ByVal f As emailclient.Form3) As String
        Dim outcome As String = Nothing
        UI.Answer(Of emailclient.frmMsg)(Sub(m)
                                              ' The wait ends when the worker is done and the
                                              ' label has left its waiting text, with 60 as the
                                              ' Pump limit. Button1 then dismisses the dialog.
                                              UI.Pump(Function() Not f.bw3.IsBusy AndAlso m.Label1.Text <> "Ждите... Идет обработка заказа", 60)
                                              outcome = m.Label1.Text
                                              m.Button1.PerformClick()
                                          End Sub)
        ' As in InPending, the answer is registered before the click that brings up frmMsg.
        f.approveOrder.PerformClick()
        Return outcome
    End Function

    <Fact>
    Public Sub PendingOrdersAreListedWithStockTransitAndReservedQuantities()
        UI.Run(Sub()
                   Arrange()
                   ' Order 7 reserves 4 of P1, which appears in the reserved column of the line
                   ' grid.
                   UI.Exec("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN) VALUES('P1', 'Гвозди', 4, 10.5, 'C2', 'ИП Лютик', @p0, '7')", Now)
                   Pending("11", "C2", "ИП Лютик")
                   ' Order 12 has only a number and a name, so its date cell is empty.
                   UI.Exec("INSERT INTO pending(orderN, customerName) VALUES('12', 'ИП Лютик')")
                   InPending(Sub(f)
                                 ' Orders 10, 11 and 12 give three rows.
                                 Assert.Equal(3, f.orderInfo.RowCount)
                                 Assert.Equal("", f.orderInfo.Rows(2).Cells(1).Value)
                                 Assert.Equal({"10", "2026-12-02", "ООО Ромашка"}, f.orderInfo.Rows(0).Cells.Cast(Of DataGridViewCell).Take(3).Select(Function(c) CStr(c.Value)))
                                 Dim line As DataGridViewRow = f.DataGridView2.Rows(0)
                                 ' Column 3 is skipped; columns 4 to 6 hold the stock of 5, the
                                 ' transit of 7 and the 4 reserved by order 7.
                                 Assert.Equal({"P1", "Гвозди", "3", "5", "7", "4"}, {0, 1, 2, 4, 5, 6}.Select(Function(i) CStr(line.Cells(i).Value)))
                                 ' Nothing of P2 is reserved, so its reserved cell is empty.
                                 Assert.Equal("", CStr(f.DataGridView2.Rows(1).Cells(6).Value))
                             End Sub)
               End Sub)
    End Sub

    <Fact>
    Public Sub ApprovingWritesTheHtmlInvoiceMailsItAndReservesTheOrder()
        UI.Run(Sub()
                   Arrange()
                   Mail.Setup()
                   Dim outcome As String = Nothing
                   InPending(Sub(f)
                                 outcome = Approve(f)
                                 ' The approved order leaves the pending grid.
                                 Assert.Equal(0, f.orderInfo.RowCount)
                             End Sub)
                   Assert.Equal("Заказ обработан. Счет отправлен", outcome)

                   ' The invoice is written in code page 1251, so it is read back with that
                   ' encoding. Commas are turned into points below so the culture's decimal
                   ' separator does not matter; 37.5 is the total 3 × 10.5 + 2 × 3.
                   Dim invoice As String = File.ReadAllText("orders/10.html", Encoding.GetEncoding(1251))
                   Dim today As String = Now.Day & "." & Now.Month & "." & Now.Year
                   For Each part As String In {"№ 10 от " & today, "ООО Ромашка", "г. Тверь", "р/с 123", "<td>Гвозди</td><td>кг</td><td>3</td>", "<td>Шурупы</td><td>шт</td><td>2</td>", "37.5</td></tr>"}
                       Assert.Contains(part, invoice.Replace(",", "."))
                   Next

                   Dim letter As MimeKit.MimeMessage = Assert.Single(Mail.Inbox("buyer@example.com"))
                   Assert.Equal(Mail.Shop, letter.From.Mailboxes.Single().Address)
                   Assert.Equal("Счет на оплату", letter.Subject)
                   Assert.Contains("Счет во вложении", letter.TextBody)
                   Assert.Equal("10.html", letter.Attachments.Single().ContentDisposition.FileName)

                   ' Approval moves both lines from pending to reserved, and the main window lists
                   ' the order.
                   Assert.Empty(UI.Query("SELECT orderN FROM pending"))
                   Assert.Equal({"10", "10"}, UI.Query("SELECT orderN FROM reserved"))
                   Assert.Equal("10", UI.Main().orderInfo.Rows(0).Cells(0).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub ApprovalIsRefusedWithoutSettingsAndAFailedSendLeavesTheOrderPending()
        UI.Run(Sub()
                   Arrange()
                   Dim seen As New List(Of String)
                   Dim outcomes As New List(Of String)
                   Dim failure As String = Nothing
                   Dim form1 As emailclient.Form1 = emailclient.My.MyProject.Forms.Form1
                   InPending(Sub(f)
                                 ' Each pass restores every setting with Setup and then blanks
                                 ' one: the SMTP server, the password, then the e-mail address,
                                 ' giving the three refusals in that order. These come as message
                                 ' boxes before any waiting dialog, so AnswerBox is used rather
                                 ' than Approve.
                                 For Each missing As TextBox In {form1.SMTPtxt, form1.TextBox3, form1.TextBox2}
                                     Mail.Setup()
                                     missing.Text = ""
                                     UI.AnswerBox(seen)
                                     f.approveOrder.PerformClick()
                                 Next
                                 ' A wrong password makes sending fail, which gives the first
                                 ' outcome.
                                 Mail.Setup("wrong")
                                 outcomes.Add(Approve(f))
                                 Mail.Setup()
                                 ' C2 has an empty e-mail address and C9 is no client at all; both
                                 ' give the no-address outcome.
                                 UI.Exec("UPDATE pending SET customer='C2'")
                                 f.pokazat()
                                 outcomes.Add(Approve(f))
                                 UI.Exec("UPDATE pending SET customer='C9'")
                                 outcomes.Add(Approve(f))
                                 ' A null quantity gives an outcome that starts with "Заказ не
                                 ' обработан" and a new line; the rest of that text is not
                                 ' checked.
                                 UI.Exec("UPDATE pending SET customer='C1', quantity=NULL")
                                 failure = Approve(f)
                             End Sub)
                   Assert.StartsWith("Заказ не обработан" & vbNewLine, failure)
                   Assert.Equal({"Не указан сервер SMTP", "В настройках не указан пароль!", "В настройках не указан адрес e-mail"}, seen)
                   Assert.Equal({"Сбой при отправке сообщения электронной почты." & vbNewLine & "Счет не отправлен!",
                                 "Клиент без адреса e-mail" & vbNewLine & "Отправка счета невозможна",
                                 "Клиент без адреса e-mail" & vbNewLine & "Отправка счета невозможна"}, outcomes)
                   ' No attempt mailed anything; the order stayed pending and nothing was
                   ' reserved.
                   Assert.Empty(Mail.Inbox("buyer@example.com"))
                   Assert.Equal(2, UI.Query("SELECT orderN FROM pending").Count)
                   Assert.Empty(UI.Query("SELECT orderN FROM reserved"))
               End Sub)
    End Sub

    <Fact>
    Public Sub TheWaitingDialogCannotBeClosedWhileTheOrderRunsAndItsButtonCancelsIt()
        UI.Run(Sub()
                   Arrange()
                   Mail.Setup()
                   UI.Main()
                   ' The Excel invoice takes a few seconds, time enough to cancel.
                   emailclient.My.MyProject.Forms.Form1.RadioExcel.Checked = True
                   Dim outcome As String = Nothing
                   InPending(Sub(f)
                                 UI.Answer(Of emailclient.frmMsg)(Sub(m)
                                                                      ' The dialog is closed once the worker runs, and it
                                                                      ' must stay visible because closing is refused
                                                                      ' mid-run.
                                                                      UI.Pump(Function() f.bw3.IsBusy)
                                                                      m.Close()
                                                                      Assert.True(m.Visible)
                                                                      ' The first Button1 click cancels the running order.
                                                                      ' The wait allows 60 for the worker to stop, and one
                                                                      ' more pump runs pending messages before the label
                                                                      ' is read.
                                                                      m.Button1.PerformClick()
                                                                      UI.Pump(Function() Not f.bw3.IsBusy, 60)
                                                                      UI.Pump()
                                                                      outcome = m.Label1.Text
                                                                      ' This second click on Button1 closes the dialog.
                                                                      m.Button1.PerformClick()
                                                                  End Sub)
                                 f.approveOrder.PerformClick()
                             End Sub)
                   Assert.Equal("Обработка заказа была отменена", outcome)
                   Assert.Empty(Mail.Inbox("buyer@example.com"))
                   ' The cancelled approval leaves both lines pending and mails nothing.
                   Assert.Equal(2, UI.Query("SELECT orderN FROM pending").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub CancellingAPendingOrderMovesItToCancelled()
        UI.Run(Sub()
                   Arrange()
                   InPending(Sub(f)
                                 ' deleOrder acts on the order the form has selected, here 10, the
                                 ' only one.
                                 f.deleOrder.PerformClick()
                                 Assert.Equal(0, f.orderInfo.RowCount)
                             End Sub)
                   Assert.Empty(UI.Query("SELECT orderN FROM pending"))
                   ' Both lines of order 10 end up in cancelled.
                   Assert.Equal({"10", "10"}, UI.Query("SELECT orderN FROM cancelled"))
               End Sub)
    End Sub

End Class
