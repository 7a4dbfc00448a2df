Imports System.IO

''' <summary>Receiving and processing mail (frmInfo), and the automatic processing.</summary>
Public Class MailTests

    Private Shared Sub Arrange()
        UI.ClearDatabase()
        UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P1', 'Гвозди', 10.5, 5, 0, 18, 'кг')")
        UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P2', 'Шурупы', 3, 9, 0, 10, 'шт')")
        UI.Exec("INSERT INTO clients(clientID, clientName, clientEmail, discount, clientAdress, clientBank) VALUES('C1', 'ООО Ромашка', 'a@example.com', 0, 'г. Тверь', 'р/с 1')")
        UI.Exec("INSERT INTO clients(clientID, clientName, clientEmail, discount, clientAdress, clientBank) VALUES('C2', 'ИП Лютик', 'B@Example.com', 10, 'г. Клин', 'р/с 2')")
        Mail.Setup()
    End Sub

    ''' <summary>Clicks a button of the main window that opens frmInfo and hands back its counts and outcome when done.</summary>
    Private Shared Function RunInfo(ByVal button As Button) As String()
        Dim shown As String() = Nothing
        ' The answer is registered before the click, because the click is what opens frmInfo. It
        ' waits for the close caption (60 as the Pump limit), reads both counts and the status,
        ' then closes the dialog; shown stays Nothing if frmInfo never appears.
        UI.Answer(Of emailclient.frmInfo)(Sub(i)
                                              UI.Pump(Function() i.Button1.Text = "Закрыть", 60)
                                              shown = {i.count1.Text, i.count2.Text, i.statusmsg.Text}
                                              i.Button1.PerformClick()
                                          End Sub)
        button.PerformClick()
        Return shown
    End Function

    <Fact>
    Public Sub ReceivingTurnsClientsLettersIntoPendingOrdersAndDeletesEveryLetter()
        UI.Run(Sub()
                   Arrange()
                   ' The first letter opens with a line that is not an order line. The second
                   ' comes from C2 in lower case and mixes one good line with an unknown product,
                   ' a zero quantity and a non-number. The third comes from no client.
                   Mail.Send("a@example.com", "Заказ:" & vbCrLf & "P1`3" & vbCrLf & "P2`2")
                   Mail.Send("b@example.com", "P2`1" & vbCrLf & "P9`4" & vbCrLf & "P1`0" & vbCrLf & "P1`x")
                   Mail.Send("stranger@example.com", "P1`1")
                   Dim shown As String() = RunInfo(UI.Main().btnRecievePost)
                   Assert.Equal({"3", "1", "Получение почты завершено"}, shown)
                   ' Every letter is gone from the shop's mailbox, the stranger's too.
                   Assert.Empty(Mail.Inbox(Mail.Shop))
                   ' Only the good lines become pending rows, since P9, P1`0 and P1`x make none.
                   ' C2's P2 is 3 less its 10% discount, which gives 2.7.
                   Assert.Equal({"C1|P1|3|10.5|18|кг|г. Тверь|р/с 1", "C1|P2|2|3|10|шт|г. Тверь|р/с 1", "C2|P2|1|2.7|10|шт|г. Клин|р/с 2"},
                                UI.Query("SELECT customer || '|' || productID || '|' || quantity || '|' || price || '|' || nds || '|' || measure || '|' || clientAdress || '|' || clientBank FROM pending ORDER BY customer, productID"))
                   ' Each client letter gets its own order number, so there are two.
                   Assert.Equal(2, UI.Query("SELECT DISTINCT orderN FROM pending").Count)
                   PendingOrdersTests.InPending(Sub(f) Assert.Equal(2, f.orderInfo.RowCount))
               End Sub)
    End Sub

    <Fact>
    Public Sub ARefusedLoginIsShownAndDeletesNothing()
        UI.Run(Sub()
                   Arrange()
                   Mail.Send("a@example.com", "P1`3")
                   ' Setup has just stored the right password; replacing it makes the POP3 login
                   ' fail.
                   emailclient.My.MyProject.Forms.Form1.TextBox3.Text = "wrong"
                   Dim shown As String() = RunInfo(UI.Main().btnRecievePost)
                   Assert.Equal({"0", "0", "Сервер POP3 отказал во входе: неверный адрес e-mail или пароль"}, shown)
                   ' The letter is still on the server and no order was created.
                   Assert.Single(Mail.Inbox(Mail.Shop))
                   Assert.Empty(UI.Query("SELECT orderN FROM pending"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProcessingInvoicesTheOrdersThatFreeStockCoversAndLeavesTheOthers()
        UI.Run(Sub()
                   Arrange()
                   ' 2 of the 5 P1 are reserved already: order 10 (3 of P1) fits, order 11 (4 of P1) does not.
                   UI.Exec("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN) VALUES('P1', 'Гвозди', 2, 10.5, 'C2', 'ИП Лютик', @p0, '7')", Now)
                   PendingOrdersTests.Pending("10", "C1", "ООО Ромашка")
                   PendingOrdersTests.Pending("11", "C2", "ИП Лютик")
                   ' Order 11 now asks for 4 of P1, one more than the 3 left free. The next line
                   ' gives it to C1 as well, so only free stock decides which order is invoiced.
                   UI.Exec("UPDATE pending SET quantity=4 WHERE orderN='11' AND productID='P1'")
                   UI.Exec("UPDATE pending SET customer='C1' WHERE orderN='11'")
                   ' Deleting the old invoice lets the check below prove that this run wrote it.
                   File.Delete("orders/10.html")
                   Dim shown As String() = RunInfo(UI.Main().checkemails)
                   Assert.Equal({"1", "2", "Обработка почты завершена"}, shown)
                   Assert.True(File.Exists("orders/10.html"))
                   Assert.Equal("10.html", Assert.Single(Mail.Inbox("a@example.com")).Attachments.Single().ContentDisposition.FileName)
                   Assert.Equal({"11", "11"}, UI.Query("SELECT orderN FROM pending"))
                   ' The main grid now lists order 10 beside the already reserved 7, sorted as
                   ' strings.
                   Assert.Equal({"10", "7"}, UI.Main().orderInfo.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(n) n))
               End Sub)
    End Sub

    <Fact>
    Public Sub ProcessingIsRefusedBeforeAnythingRunsWithoutTheTemplateOrASetting()
        UI.Run(Sub()
                   Arrange()
                   PendingOrdersTests.Pending("10", "C1", "ООО Ромашка")
                   Dim seen As New List(Of String)
                   ' The template is renamed away and always put back, because later tests read
                   ' it.
                   File.Move("template.html", "template.away")
                   Try
                       UI.AnswerBox(seen)
                       UI.Main().checkemails.PerformClick()
                   Finally
                       File.Move("template.away", "template.html")
                   End Try
                   ' The second refusal comes from the blank SMTP server, with the template back
                   ' in place.
                   emailclient.My.MyProject.Forms.Form1.SMTPtxt.Text = ""
                   UI.AnswerBox(seen)
                   UI.Main().checkemails.PerformClick()
                   Assert.Equal({"В директории расположения программы отсутствует файл шаблона счета на оплату template.html", "Не указан сервер SMTP"}, seen)
                   ' Neither refusal touched order 10, whose two lines stay pending.
                   Assert.Equal(2, UI.Query("SELECT orderN FROM pending").Count)
               End Sub)
    End Sub

    <Fact>
    Public Sub AutomaticProcessingRunsFromTheTrayAtEachIntervalWithNoDialog()
        UI.Run(Sub()
                   Arrange()
                   Dim f As emailclient.obzor = UI.Main()
                   Dim info As emailclient.frmInfo = emailclient.My.MyProject.Forms.frmInfo
                   emailclient.My.MyProject.Forms.Form1.SMTPtxt.Text = ""
                   f.autoPost.Checked = True
                   Assert.False(f.Visible)
                   Assert.True(f.NotifyIcon1.Visible)
                   Try
                       ' The interval is minutes in the settings; the test does not wait that long.
                       f.Timer1.Interval = 300
                       Mail.Send("a@example.com", "P1`3")
                       ' After two pumps with the SMTP server blank, no run is going and the
                       ' letter is still on the server.
                       UI.Pump()
                       UI.Pump()
                       Assert.False(info.autobilling)
                       Assert.Single(Mail.Inbox(Mail.Shop))

                       emailclient.My.MyProject.Forms.Form1.SMTPtxt.Text = "127.0.0.1"
                       ' Once the server is set again, a timer tick starts a run, which shows in
                       ' autobilling.
                       UI.Pump(Function() info.autobilling)
                       ' Unchecking during a run is undone, as the next assert shows.
                       f.autoPost.Checked = False
                       Assert.True(f.autoPost.Checked)
                       f.Close()
                       UI.Pump(Function() Not info.autobilling)
                       ' The run showed no frmInfo window, yet it fetched the letter, reserved one
                       ' order and mailed its invoice.
                       Assert.False(info.Visible)
                       Assert.Empty(Mail.Inbox(Mail.Shop))
                       Dim orderN As String = Assert.Single(UI.Query("SELECT DISTINCT orderN FROM reserved"))
                       Assert.Equal(orderN & ".html", Assert.Single(Mail.Inbox("a@example.com")).Attachments.Single().ContentDisposition.FileName)
                       Assert.Equal(orderN, f.orderInfo.Rows(0).Cells(0).Value)
                   Finally
                       ' The Finally waits for any run to end, turns automatic mode off and calls
                       ' the private NotifyIcon1_Click through reflection, since NotifyIcon has no
                       ' PerformClick. This way a failed assert still leaves the window restored.
                       UI.Pump(Function() Not info.autobilling)
                       f.autoPost.Checked = False
                       f.GetType().GetMethod("NotifyIcon1_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {f.NotifyIcon1, EventArgs.Empty})
                   End Try
                   Assert.True(f.Visible)
                   Assert.False(f.NotifyIcon1.Visible)
                   ' Restoring from the tray must also have hidden the icon and stopped the timer.
                   Assert.False(f.Timer1.Enabled)
               End Sub)
    End Sub

End Class
