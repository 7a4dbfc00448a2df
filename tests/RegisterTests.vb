Imports System.IO
Imports System.Text

''' <summary>The warehouse, clients, and sold and cancelled orders, opened from the main window.</summary>
Public Class RegisterTests

    ''' <summary>
    ''' The answer is registered before the click because the click may not return while the form is
    ''' open; a timer tick then runs the steps inside the form's own message loop.
    ''' </summary>
    Private Shared Sub Open(Of T As Form)(ByVal button As Button, ByVal steps As Action(Of T))
        UI.Answer(Of T)(Sub(f)
                            Try
                                steps(f)
                            Finally
                                ' Closing in Finally means a failed assertion still closes the
                                ' form, so the click returns and UI.AnswerWhen records the
                                ' failure. The Visible check skips forms that the steps already
                                ' closed.
                                If f.Visible Then f.Close()
                            End Try
                        End Sub)
        button.PerformClick()
    End Sub

    ''' <summary>Types text into a cell as a user does, and leaves the cell.</summary>
    Private Shared Sub Edit(ByVal grid As DataGridView, ByVal row As Integer, ByVal column As Integer, ByVal text As String)
        ' BeginEdit works on the current cell, so the cell is made current first. EndEdit runs the
        ' grid's validation, which is where the form shows the message boxes these tests answer.
        grid.CurrentCell = grid(column, row)
        grid.BeginEdit(True)
        grid.EditingControl.Text = text
        grid.EndEdit()
    End Sub

    ''' <summary>
    ''' Only the ID and quantity vary. The name, price 10.5, transit 0, NDS 18 and measure are the
    ''' same for every seeded product.
    ''' </summary>
    Private Shared Sub Product(ByVal id As String, ByVal quantity As Integer)
        UI.Exec("INSERT INTO warehouse(productID, productName, price, quantity, inTransiT, NDS, measure) VALUES(@p0, 'Гвозди', 10.5, @p1, 0, 18, 'кг')", id, quantity)
    End Sub

    <Fact>
    Public Sub WarehouseListsAddsAndSavesProducts()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Product("P1", 5)
                   Open(Of emailclient.sklad)(UI.Main().btnSklad,
                       Sub(s)
                           ' One seeded product gives RowCount 1, so the grid shows no extra row
                           ' for new entries.
                           Assert.Equal(1, s.dgvSklad.RowCount)
                           ' The backticks in the ID and name are removed on saving: the queries
                           ' at the end find "P2" and "Шурупы".
                           s.txtID.Text = "P`2"
                           s.txtName.Text = "Шурупы`"
                           s.txtPrice.Text = "3"
                           s.txtQuantity.Text = "40"
                           s.txtMeasure.Text = "шт"
                           ' Adding puts the row in the grid (2 rows now) and clears the text
                           ' boxes, but writes nothing yet; only btnChanges saves.
                           s.btnAddRow.PerformClick()
                           Assert.Equal(2, s.dgvSklad.RowCount)
                           Assert.Equal("", s.txtID.Text)
                           s.btnChanges.PerformClick()
                           ' The label counts the saved changes: one added row gives "Обновлено
                           ' 1".
                           Assert.Equal("Обновлено 1", s.lblUpdated.Text)
                           ' The label is expected to clear by itself within 5 seconds, so the
                           ' test waits for it instead of closing at once.
                           UI.Pump(Function() s.lblUpdated.Text = "", 5)
                       End Sub)
                   Assert.Equal({"P1", "P2"}, UI.Query("SELECT productID FROM warehouse ORDER BY productID"))
                   ' Transit and NDS were never entered, and they are stored as 0.
                   Assert.Equal({"Шурупы|3|40|0|0|шт"}, UI.Query("SELECT productName || '|' || price || '|' || quantity || '|' || inTransiT || '|' || NDS || '|' || measure FROM warehouse WHERE productID='P2'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub WarehouseRefusesAMissingOrDuplicateIdAndNegativeNumbers()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Product("P1", 5)
                   Dim seen As New List(Of String)
                   Open(Of emailclient.sklad)(UI.Main().btnSklad,
                       Sub(s)
                           ' Each entry is ID, price and transit, tried in order: empty ID, the
                           ' seeded P1, negative price, negative transit. Every one must be
                           ' refused with its own message box.
                           For Each entry As String() In {New String() {"", "1", "1"}, New String() {"P1", "1", "1"}, New String() {"P2", "-1", "1"}, New String() {"P2", "1", "-2"}}
                               s.txtID.Text = entry(0)
                               s.txtPrice.Text = entry(1)
                               s.txtTransit.Text = entry(2)
                               ' Registered once per click, since an answer stops its timer after
                               ' the first box it handles.
                               UI.AnswerBox(seen)
                               s.btnAddRow.PerformClick()
                           Next
                           ' All four tries were refused, so only the seeded row is left.
                           Assert.Equal(1, s.dgvSklad.RowCount)
                       End Sub)
                   Assert.Equal({"ID товара - обязательное поле. Заполните его, пожалуйста", "Элемент с таким ID уже присутствует! Измените ID добавляемого товара",
                                 "НДС, цена, количество и транзит не могут быть отрицательными", "НДС, цена, количество и транзит не могут быть отрицательными"}, seen)
               End Sub)
    End Sub

    <Fact>
    Public Sub WarehouseCellEditsAreCheckedAndSavedWithDeletions()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Product("P1", 5)
                   Product("P2", 6)
                   Dim seen As New List(Of String)
                   Open(Of emailclient.sklad)(UI.Main().btnSklad,
                       Sub(s)
                           UI.AnswerBox(seen)
                           ' Column 3 is quantity. After -3 is refused, CancelEdit puts the old
                           ' value back, so the next Edit starts on a cell that is not being
                           ' edited.
                           Edit(s.dgvSklad, 0, 3, "-3")
                           s.dgvSklad.CancelEdit()
                           UI.AnswerBox(seen)
                           ' A non-number in the numeric column gives the grid's data-error
                           ' message rather than the negative-quantity one.
                           Edit(s.dgvSklad, 0, 3, "много")
                           s.dgvSklad.CancelEdit()
                           Edit(s.dgvSklad, 0, 3, "9")
                           ' Moving to row 1 (P2) commits the quantity 9. Deleting P2 then makes
                           ' two pending changes, hence "Обновлено 2".
                           s.dgvSklad.CurrentCell = s.dgvSklad(1, 1)
                           s.btnDelRow.PerformClick()
                           s.btnChanges.PerformClick()
                           Assert.Equal("Обновлено 2", s.lblUpdated.Text)
                       End Sub)
                   Assert.Equal({"Количество не может быть отрицательным числом", "В ячейку введена неверная информация. Возможно числовому полю было присвоено текстовое значение. Введите верное значение, либо нажмите ESC"}, seen)
                   ' Only P1 is left, with the edited quantity.
                   Assert.Equal({"9"}, UI.Query("SELECT quantity FROM warehouse"))
               End Sub)
    End Sub

    <Fact>
    Public Sub WarehouseAsksToSaveOnClosingAndExportsTheListToHtml()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Product("P1", 5)
                   Product("P2", 6)
                   Dim seen As New List(Of String)
                   ' The old file is deleted so that the checks read only what this run exported.
                   Dim file As String = Path.GetFullPath("склад.html")
                   IO.File.Delete(file)
                   Open(Of emailclient.sklad)(UI.Main().btnSklad,
                       Sub(s)
                           s.SaveFileDlg.FileName = file
                           ' The save dialog is found by its type name and confirmed with its Save
                           ' button. The path comes from SaveFileDlg.FileName, set just before.
                           UI.AnswerWhen(Function(d) d.GetType().Name = "DialogForm", Sub(d) d.Controls.OfType(Of Button).First(Function(b) b.Text = "Save").PerformClick())
                           ' The export runs before the rename, so the HTML still lists P1 as
                           ' "Гвозди".
                           s.btnCSV.PerformClick()
                           Edit(s.dgvSklad, 0, 1, "Болты")
                           ' Moving the current cell commits the rename of P1.
                           s.dgvSklad.CurrentCell = s.dgvSklad(1, 1)
                           ' The duplicate check sees "P`1"; the row is added as "P1", which saving refuses.
                           s.txtID.Text = "P`1"
                           s.btnAddRow.PerformClick()
                           ' The first close asks to save and gets Yes. Saving then fails on the
                           ' duplicate ID with a message naming productID, and the form stays
                           ' open.
                           UI.AnswerBox(seen, DialogResult.Yes)
                           UI.AnswerBox(seen)
                           s.Close()
                           Assert.True(s.Visible)
                           ' Row 2 is the added duplicate. With it deleted, the second close
                           ' leaves the rename saved, as the final query shows.
                           s.dgvSklad.CurrentCell = s.dgvSklad(1, 2)
                           s.btnDelRow.PerformClick()
                           s.Close()
                       End Sub)
                   Assert.Equal("Сохранить изменения?", seen(0))
                   Assert.Contains("productID", seen(1))
                   Assert.Equal({"Болты", "Гвозди"}, UI.Query("SELECT productName FROM warehouse ORDER BY productID"))
                   ' The export is read in code page 1251. The checks look for the header cells
                   ' and the P1 row.
                   Dim html As String = IO.File.ReadAllText(file, Encoding.GetEncoding(1251))
                   Assert.Contains("<td><p>ID</p></td><td><p>Наименование</p></td>", html)
                   Assert.Contains("<td><p>P1</p></td><td><p>Гвозди</p></td>", html)
               End Sub)
    End Sub

    ''' <summary>
    ''' Seeded clients get discount 5. Only the ID and e-mail vary.
    ''' </summary>
    Private Shared Sub Client(ByVal id As String, ByVal email As String)
        UI.Exec("INSERT INTO clients(clientID, clientName, clientEmail, discount, clientAdress, clientBank) VALUES(@p0, 'ООО Ромашка', @p1, 5, 'г. Тверь', 'р/с 1')", id, email)
    End Sub

    <Fact>
    Public Sub ClientsAreListedAddedEditedDeletedAndSaved()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Client("C1", "a@example.com")
                   Client("C2", "b@example.com")
                   Dim seen As New List(Of String)
                   Open(Of emailclient.clients)(UI.Main().btnClients,
                       Sub(c)
                           Assert.Equal(2, c.dgvClients.RowCount)
                           c.txtID.Text = "C3"
                           ' The backtick is dropped on saving: the stored name is "ИП Лютик".
                           c.txtName.Text = "ИП `Лютик"
                           c.txtEmail.Text = "c@example.com"
                           c.btnAddRow.PerformClick()
                           ' Column 2 is the e-mail. Row 0 is C1, and row 1 (C2) is deleted next.
                           Edit(c.dgvClients, 0, 2, "new@example.com")
                           c.dgvClients.CurrentCell = c.dgvClients(1, 1)
                           c.btnDelRow.PerformClick()
                           ' Open's Finally closes the form, which asks to save. Yes writes all
                           ' three changes, and the blank discount of C3 is stored as 0.
                           UI.AnswerBox(seen, DialogResult.Yes)
                       End Sub)
                   Assert.Equal({"Сохранить изменения?"}, seen)
                   Assert.Equal({"C1|new@example.com|5", "C3|c@example.com|0"}, UI.Query("SELECT clientID || '|' || clientEmail || '|' || discount FROM clients ORDER BY clientID"))
                   Assert.Equal({"ИП Лютик"}, UI.Query("SELECT clientName FROM clients WHERE clientID='C3'"))
               End Sub)
    End Sub

    <Fact>
    Public Sub ClientsRefuseMissingOrBadEmailDuplicateIdAndNegativeDiscount()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Client("C1", "a@example.com")
                   Dim seen As New List(Of String)
                   Open(Of emailclient.clients)(UI.Main().btnClients,
                       Sub(c)
                           ' Entries are ID, e-mail and discount: missing ID, missing e-mail, an
                           ' address without a domain ending, the existing C1, and a negative
                           ' discount. Each must be refused in that order.
                           For Each entry As String() In {New String() {"", "x@example.com", ""}, New String() {"C2", "", ""}, New String() {"C2", "x@example", ""}, New String() {"C1", "x@example.com", ""}, New String() {"C2", "x@example.com", "-5"}}
                               c.txtID.Text = entry(0)
                               c.txtEmail.Text = entry(1)
                               c.txtSkidka.Text = entry(2)
                               UI.AnswerBox(seen)
                               c.btnAddRow.PerformClick()
                           Next
                           ' The cell checks mirror the text-box ones: a bad address in the e-mail
                           ' column and -1 in the discount column.
                           UI.AnswerBox(seen)
                           Edit(c.dgvClients, 0, 2, "нет адреса")
                           c.dgvClients.CancelEdit()
                           UI.AnswerBox(seen)
                           Edit(c.dgvClients, 0, 3, "-1")
                           c.dgvClients.CancelEdit()
                           Assert.Equal(1, c.dgvClients.RowCount)
                           ' Nothing has changed here, and this save shows no box; no answer is
                           ' registered for it.
                           c.btnChanges.PerformClick()
                           ' Saving a duplicate ID fails; the entry stays, and so does the form.
                           c.txtID.Text = "C`1"
                           c.txtEmail.Text = "x@example.com"
                           c.txtSkidka.Text = ""
                           c.btnAddRow.PerformClick()
                           UI.AnswerBox(seen)
                           c.btnChanges.PerformClick()
                           Assert.Equal(2, c.dgvClients.RowCount)
                           ' Closing asks to save. Yes fails again on the duplicate, and the form
                           ' stays visible.
                           UI.AnswerBox(seen, DialogResult.Yes)
                           UI.AnswerBox(seen)
                           c.Close()
                           Assert.True(c.Visible)
                           ' This answers the prompt raised by Open's closing. No discards the
                           ' duplicate and the refused edits.
                           UI.AnswerBox(seen, DialogResult.No)
                       End Sub)
                   Assert.Equal({"ID клиента должен быть указан обязательно", "Адрес e-mail должен быть указан обязательно", "Неверный адрес e-mail",
                                 "Элемент с таким ID уже присутствует! Измените ID добавляемого клиента", "Скидка не может быть отрицательным числом",
                                 "Введен неверный адрес e-mail", "Скидка не может быть отрицательным числом"}, seen.Take(7))
                   Assert.Contains("clientID", seen(7))
                   ' After the seven refusals, the order is: save error, prompt answered Yes, save
                   ' error again, prompt answered No.
                   Assert.Equal({seen(7), "Сохранить изменения?", seen(7), "Сохранить изменения?"}, seen.Skip(7))
                   ' Only C1 is stored, with its original e-mail and discount.
                   Assert.Equal({"C1|a@example.com|5"}, UI.Query("SELECT clientID || '|' || clientEmail || '|' || discount FROM clients"))
               End Sub)
    End Sub

    ''' <summary>
    ''' Writes the given number of lines, numbered P1 to Pn, under one order number. The table name
    ''' is joined into the SQL so that one helper fills both sold and cancelled.
    ''' </summary>
    Private Shared Sub Order(ByVal table As String, ByVal orderN As String, ByVal lines As Integer)
        For i As Integer = 1 To lines
            UI.Exec("INSERT INTO " & table & "(productID, productName, quantity, price, customer, customerName, reserveDate, orderN) VALUES(@p0, 'Гвозди', 2, 10.5, 'C1', 'ООО Ромашка', @p1, @p2)", "P" & i, New Date(2026, 11, 30, 8, 0, 0), orderN)
        Next
    End Sub

    <Fact>
    Public Sub SoldAndCancelledOrdersAreListedWithTheirLinesAndDeletedAfterConfirmation()
        UI.Run(Sub()
                   UI.ClearDatabase()
                   Order("sold", "5", 2)
                   Order("sold", "6", 1)
                   Order("cancelled", "7", 3)
                   ' An order with no reserve date shows up later as the third row, with an empty
                   ' date cell.
                   UI.Exec("INSERT INTO sold(orderN, customerName) VALUES('8', 'ООО Ромашка')")
                   Dim seen As New List(Of String)
                   Open(Of emailclient.soldcancelled)(UI.Main().soldcancellbtn,
                       Sub(s)
                           ' The panel is enabled once loading has finished, so the checks wait
                           ' for it after each load or deletion.
                           UI.Pump(Function() s.grouppanel.Enabled)
                           ' The first row holds the order number, the reserve date as
                           ' year-month-day, and the customer name. Orders 5, 6 and 8 give three
                           ' rows.
                           Assert.Equal({"5", "2026-11-30", "ООО Ромашка"}, s.orderInfo.Rows(0).Cells.Cast(Of DataGridViewCell).Select(Function(c) CStr(c.Value)))
                           Assert.Equal(3, s.orderInfo.RowCount)
                           Assert.Equal("", s.orderInfo.Rows(2).Cells(1).Value)
                           ' The lines grid shows the first order's two lines.
                           Assert.Equal(2, s.DataGridView2.RowCount)
                           s.RadioCancelled.Checked = True
                           UI.Pump(Function() s.grouppanel.Enabled)
                           Assert.Equal("7", s.orderInfo.Rows(0).Cells(0).Value)
                           Assert.Equal(3, s.DataGridView2.RowCount)
                           ' No keeps the cancelled order. Yes deletes it and the list reloads
                           ' empty.
                           UI.AnswerBox(seen, DialogResult.No)
                           s.btnDelCanc.PerformClick()
                           Assert.Equal(1, s.orderInfo.RowCount)
                           UI.AnswerBox(seen, DialogResult.Yes)
                           s.btnDelCanc.PerformClick()
                           UI.Pump(Function() s.grouppanel.Enabled)
                           Assert.Equal(0, s.orderInfo.RowCount)
                           UI.AnswerBox(seen, DialogResult.Yes)
                           ' This is the third confirmation. Afterwards the sold table is empty,
                           ' although it held three orders.
                           s.btnDelSold.PerformClick()
                       End Sub)
                   Assert.Equal(3, seen.Count)
                   Assert.Empty(UI.Query("SELECT orderN FROM cancelled"))
                   Assert.Empty(UI.Query("SELECT orderN FROM sold"))
               End Sub)
    End Sub

End Class
