Imports emailclient.My

Public Class MainWindowTests

    <Fact>
    Public Sub AgreementIsShownUntilAcceptedAndDecliningEndsTheProgram()
        UI.Run(Sub()
                   UI.Main()
                   ' Clearing the flag makes the next obzor show the agreement.
                   MySettings.Default.LicenseReaded = False
                   ' ExitCalls is read first, so exits from earlier code are not counted here.
                   Dim exits As Integer = UI.ExitCalls
                   Dim first As New emailclient.obzor()
                   UI.Answer(Of emailclient.License)(Sub(l) l.btnDecline.PerformClick())
                   first.Show()
                   Assert.Equal(exits + 1, UI.ExitCalls)
                   Assert.Null(first.myConn)
                   Assert.False(MySettings.Default.LicenseReaded)
                   first.Dispose()

                   Dim second As New emailclient.obzor()
                   UI.Answer(Of emailclient.License)(Sub(l) l.btnAccept.PerformClick())
                   second.Show()
                   Assert.True(MySettings.Default.LicenseReaded)
                   Assert.NotNull(second.myConn)
                   second.Dispose()

                   Dim shown As Boolean = False
                   UI.Answer(Of emailclient.License)(Sub(l)
                                                          shown = True
                                                          l.btnDecline.PerformClick()
                                                      End Sub)
                   ' With the flag now true, the third start must not show the agreement. The pump
                   ' lets any queued window appear before shown is checked.
                   Dim third As New emailclient.obzor()
                   third.Show()
                   UI.Pump()
                   Assert.False(shown)
                   Assert.Equal(exits + 1, UI.ExitCalls)
                   third.Dispose()
               End Sub)
    End Sub

    ''' <summary>A reserved order of two lines: 2 x 10.50 of P1 and 1 x 3 of P2.</summary>
    Public Shared Sub Reserve(ByVal orderN As String, ByVal paid As Integer)
        UI.Exec("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN, paided) VALUES('P1', 'Гвозди', 2, 10.5, 'C1', 'ООО Ромашка', @p0, @p1, @p2)", New Date(2026, 12, 1, 10, 0, 0), orderN, paid)
        UI.Exec("INSERT INTO reserved(productID, productName, quantity, price, customer, customerName, reserveDate, orderN, paided) VALUES('P2', 'Шурупы', 1, 3, 'C1', 'ООО Ромашка', @p0, @p1, @p2)", New Date(2026, 12, 1, 10, 0, 0), orderN, paid)
    End Sub

    ''' <summary>
    ''' showOrders reloads the grid first. The row whose first cell equals orderN then becomes
    ''' current; if none matches, the current row is left as it was. f is returned so that calls can
    ''' chain.
    ''' </summary>
    Private Shared Function Select_(ByVal f As emailclient.obzor, ByVal orderN As String) As emailclient.obzor
        f.showOrders()
        For Each row As DataGridViewRow In f.orderInfo.Rows
            If CStr(row.Cells(0).Value) = orderN Then f.orderInfo.CurrentCell = row.Cells(0)
        Next
        Return f
    End Function

    <Fact>
    Public Sub ReservedOrdersAreListedOnceEachAndTheSelectedOneShowsItsLinesAndTotal()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Reserve("1", 0)
                   Reserve("2", 1)
                   ' A third order has only its number and customer, so its date is null.
                   UI.Exec("INSERT INTO reserved(orderN, customerName) VALUES('3', 'ООО Ромашка')")
                   Dim f As emailclient.obzor = Select_(UI.Main(), "2")
                   ' Five reserved lines make three rows, one per order.
                   Assert.Equal(3, f.orderInfo.RowCount)
                   Assert.Equal("", f.orderInfo.Rows(2).Cells(2).Value)
                   ' An unpaid order shows an empty status, and its date is shown as yyyy-MM-dd.
                   Assert.Equal({"1", "", "2026-12-01", "ООО Ромашка"}, f.orderInfo.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
                   Assert.Equal("оплачен", f.orderInfo.Rows(1).Cells(1).Value)
                   Assert.Equal(2, f.DataGridView2.RowCount)
                   ' The sum is normalised so that the culture and trailing zeros don't matter:
                   ' "24,00" becomes "24.00" and then "24".
                   Assert.Equal("24", f.zakazSum.Text.Replace(",", ".").TrimEnd("0"c).TrimEnd("."c))

                   ' A start without the Excel interop assembly, with invoices in HTML only.
                   IO.File.Move("Interop.Microsoft.Office.Interop.Excel.dll", "Interop.hidden")
                   Try
                       Dim htmlOnly As New emailclient.obzor()
                       htmlOnly.Show()
                       Assert.Equal(3, htmlOnly.orderInfo.RowCount)
                       htmlOnly.Dispose()
                   Finally
                       IO.File.Move("Interop.hidden", "Interop.Microsoft.Office.Interop.Excel.dll")
                   End Try
               End Sub)
    End Sub

    <Fact>
    Public Sub PayingMarksTheSelectedOrderPaid()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Reserve("1", 0)
                   Reserve("2", 0)
                   Dim f As emailclient.obzor = Select_(UI.Main(), "2")
                   f.orderPaid.PerformClick()
                   ' Ordered by order number, the first two values are order 1's lines and the
                   ' last two are order 2's, so only the selected order changed.
                   Assert.Equal({"0", "0", "1", "1"}, UI.Query("SELECT paided FROM reserved ORDER BY orderN"))
                   Assert.Equal("оплачен", f.orderInfo.Rows(1).Cells(1).Value)
               End Sub)
    End Sub

    <Fact>
    Public Sub ShippingRefusesAnUnpaidOrderAndTooLittleStockAndMovesAPaidOneTakingItsStock()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P1', 'Гвозди', 10.5, 5, 0, 18, 'кг')")
                   ' P2 has no stock, so the paid order 2, which needs one P2, cannot ship yet.
                   UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P2', 'Шурупы', 3, 0, 0, 18, 'шт')")
                   Reserve("1", 0)
                   Reserve("2", 1)
                   Dim seen As New List(Of String)
                   Dim f As emailclient.obzor = Select_(UI.Main(), "1")
                   UI.AnswerBox(seen)
                   f.orderSold.PerformClick()
                   Assert.Equal({"Отгрузка неоплаченного заказа недопустима!"}, seen)

                   Select_(f, "2")
                   UI.AnswerBox(seen)
                   f.orderSold.PerformClick()
                   ' AnswerBox appends to the same list, so the second message is item 1.
                   Assert.Equal("На складе недостаточное количество товара!", seen(1))
                   ' Both refusals left all four reserved lines and the stock as they were.
                   Assert.Equal(4, UI.Query("SELECT orderN FROM reserved").Count)
                   Assert.Equal({"5", "0"}, UI.Query("SELECT quantity FROM warehouse ORDER BY productID"))

                   UI.Exec("UPDATE warehouse SET quantity=4 WHERE productID='P2'")
                   Select_(f, "2")
                   f.orderSold.PerformClick()
                   Assert.Equal({"2", "2"}, UI.Query("SELECT orderN FROM sold"))
                   Assert.Equal({"1", "1"}, UI.Query("SELECT orderN FROM reserved"))
                   ' Shipping order 2 took 2 of P1 (5 - 2 = 3) and 1 of P2 (4 - 1 = 3).
                   Assert.Equal({"3", "3"}, UI.Query("SELECT quantity FROM warehouse ORDER BY productID"))
                   Assert.Equal(1, f.orderInfo.RowCount)
               End Sub)
    End Sub

    <Fact>
    Public Sub CancellingMovesTheOrderToCancelledAPaidOneOnlyAfterConfirmation()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES('P1', 'Гвозди', 10.5, 5, 0, 18, 'кг')")
                   Reserve("1", 0)
                   Reserve("2", 1)
                   Dim seen As New List(Of String)
                   Dim f As emailclient.obzor = Select_(UI.Main(), "2")
                   ' Answering No to the question about a paid order cancels nothing.
                   UI.AnswerBox(seen, DialogResult.No)
                   f.orderCancelled.PerformClick()
                   Assert.Equal({"Вы действительно хотите отменить оплаченный заказ?"}, seen)
                   Assert.Empty(UI.Query("SELECT orderN FROM cancelled"))

                   UI.AnswerBox(seen, DialogResult.Yes)
                   f.orderCancelled.PerformClick()
                   Assert.Equal({"2", "2"}, UI.Query("SELECT orderN FROM cancelled"))

                   Select_(f, "1")
                   f.orderCancelled.PerformClick()
                   ' The unpaid order 1 is cancelled without a question, so seen still holds two
                   ' messages.
                   Assert.Equal(2, seen.Count)
                   Assert.Equal(4, UI.Query("SELECT orderN FROM cancelled").Count)
                   Assert.Empty(UI.Query("SELECT orderN FROM reserved"))
                   ' Cancelling leaves P1's stock of 5 unchanged.
                   Assert.Equal({"5"}, UI.Query("SELECT quantity FROM warehouse"))
               End Sub)
    End Sub

End Class
