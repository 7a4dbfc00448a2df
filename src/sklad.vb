' Shows the warehouse table in a grid, lets the user edit it, and saves the edits back through a
' SQL Server Compact adapter. Load fills the shared dataset `ds` and creates the adapter `adp`,
' and the save handler relies on both. Grid edits, the add button and the delete button change
' only `ds`. The save button or the prompt on closing pushes the pending rows to the database.
' Export writes the visible grid rows into an HTML page.
Imports System.Data.SqlClient
Imports System.Text
Imports System.Object
Imports System.Data.SqlServerCe
Imports System.Runtime.InteropServices
Imports Microsoft.Office.Interop
Imports System.IO

Public Class sklad

    ''' <summary>
    ''' Created in Load from the `SELECT * FROM warehouse` command; the save handler builds its
    ''' insert, update and delete commands from this adapter, so Load must run first.
    ''' </summary>
    Dim adp As SqlCeDataAdapter
    ''' <summary>
    ''' Holds the single table "warehouse"; `GetChanges` returning something other than Nothing
    ''' means there are edits that have not been saved.
    ''' </summary>
    Dim ds As DataSet = New DataSet
    Private Sub sklad_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        If ds.GetChanges IsNot Nothing Then
            If MsgBox("Сохранить изменения?", MsgBoxStyle.YesNo, "Информация была изменена") = MsgBoxResult.Yes Then

                ' The save handler ignores sender and e, so Nothing is passed for both. If the
                ' save fails, the form stays open with the changes.
                btnChanges_Click(Nothing, Nothing)
                If ds.GetChanges IsNot Nothing Then e.Cancel = True

            End If
        End If
        ' The timer that clears the save label is stopped on every close attempt, even when the
        ' close is cancelled.
        If tmr2.Enabled = True Then tmr2.Enabled = False


    End Sub


    Private Sub sklad_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' Uses the connection from `obzor` and opens it only when it is not already open; if
            ' opening fails, the grid is left unbound.
            If obzor.myConn.State <> ConnectionState.Open Then obzor.myConn.Open()

        Catch ex As Exception
            MsgBox(ex.Message)

            Try
                If obzor.myConn.State <> ConnectionState.Closed Then obzor.myConn.Close()
                Exit Sub
            Catch

            End Try

        End Try
        lblUpdated.Text = ""
        ' Clearing first stops `Fill` from appending a second copy of rows already in the dataset.
        ds.Clear()

        ' Only the seven designer columns are shown, bound by index; validation, add and export
        ' all address cells by these indexes: 0 ID, 1 name, 2 price, 3 quantity, 4 transit, 5 NDS,
        ' 6 measure.
        dgvSklad.AutoGenerateColumns = False
        Dim cmd As New SqlCeCommand("SELECT * FROM warehouse", obzor.myConn)
        adp = New SqlCeDataAdapter(cmd)
        adp.Fill(ds, "warehouse")
        dgvSklad.Columns(0).DataPropertyName = "productID"
        dgvSklad.Columns(1).DataPropertyName = "productName"
        dgvSklad.Columns(2).DataPropertyName = "price"
        dgvSklad.Columns(3).DataPropertyName = "quantity"
        dgvSklad.Columns(4).DataPropertyName = "inTransiT"
        dgvSklad.Columns(5).DataPropertyName = "NDS"
        dgvSklad.Columns(6).DataPropertyName = "measure"

        ' Binding to the table makes grid edits write directly into the rows of `ds`.
        dgvSklad.DataSource = ds
        dgvSklad.DataMember = "warehouse"
        txtID.Text = ""
        txtName.Text = ""
        txtNDS.Text = ""
        txtPrice.Text = ""
        txtQuantity.Text = ""
        txtTransit.Text = ""
        txtMeasure.Text = ""
        ' The adapter reopens a closed connection by itself when it updates, so the connection can
        ' be closed once the fill is done.
        obzor.myConn.Close()

    End Sub

    Private Sub btnChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChanges.Click
        ' The builder attaches to `adp` and derives the insert, update and delete statements from
        ' the SELECT query; update and delete statements need a primary key on the table.
        Dim cb As SqlCeCommandBuilder = New SqlCeCommandBuilder(adp)


        Try
            ' Returns the number of rows written, and the changes on those rows are accepted. For
            ' example, two edited rows plus one deleted row show "Обновлено 3", and afterwards
            ' `GetChanges` is Nothing.
            Dim x As Integer = adp.Update(ds, "warehouse")
            lblUpdated.Text = "Обновлено " & x

            ' The next tick clears this label and turns the timer off again.
            tmr2.Enabled = True
        Catch ex As SqlCeException

            ' This native error is reported to the user as an empty row or a missing ID. Any other
            ' SqlCeException is shown as it is, and the label is not updated.
            If ex.NativeError = 25005 Then
                MsgBox("Имеется пустая строка, либо отсутствует значение в колонке ID", MsgBoxStyle.Information, "Изменения не сохранены")
                Exit Sub

            Else
                MsgBox(ex.Message, MsgBoxStyle.Information, "Изменения не сохранены")
            End If

        End Try

    End Sub

    Private Sub btnDelRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRow.Click
        If dgvSklad.CurrentCell Is Nothing Then Exit Sub

        ' Marks the bound row as deleted, or drops it if it was added since the last save; the
        ' database row is removed only on save. The `CurrentCell` check covers an empty grid.
        CType(dgvSklad.CurrentRow.DataBoundItem, DataRowView).Delete()

    End Sub

    ''' <summary>
    ''' Runs when the user leaves a cell, and acts only if the cell was being edited. Backticks are
    ''' removed from the text of every column. In columns 2–5, a numeric value below zero is
    ''' rejected, and cancelling keeps the focus in the cell. Text that is not numeric is left to
    ''' the column's type conversion.
    ''' </summary>
    Private Sub dgvSklad_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvSklad.CellValidating

        Dim entry As DataGridViewCell = dgvSklad(e.ColumnIndex, e.RowIndex)

        If entry.IsInEditMode Then

            Dim edit As Control = dgvSklad.EditingControl
            edit.Text = Replace(edit.Text, "`", "")

            ' `CInt` rounds before the comparison, so a value such as minus four tenths becomes 0
            ' and is accepted.
            If e.ColumnIndex = 2 And IsNumeric(edit.Text) Then

                If CInt(edit.Text) < 0 Then
                    MsgBox("Цена не может быть отрицательным числом", MsgBoxStyle.OkOnly, "Пожалуйста, исправьте!")

                    e.Cancel = True
                End If

            End If
            If e.ColumnIndex = 3 And IsNumeric(edit.Text) Then

                If CInt(edit.Text) < 0 Then
                    MsgBox("Количество не может быть отрицательным числом", MsgBoxStyle.OkOnly, "Пожалуйста, исправьте!")
                    e.Cancel = True
                End If

            End If
            If e.ColumnIndex = 4 And IsNumeric(edit.Text) Then
                If CInt(edit.Text) < 0 Then
                    MsgBox("Транзит не может быть отрицательным числом", MsgBoxStyle.OkOnly, "Пожалуйста, исправьте!")
                    e.Cancel = True
                End If

            End If
            If e.ColumnIndex = 5 And IsNumeric(edit.Text) Then
                If CInt(edit.Text) < 0 Then

                    MsgBox("НДС не может быть отрицательным числом", MsgBoxStyle.OkOnly, "Пожалуйста, исправьте!")
                    e.Cancel = True

                End If

            End If
        End If

    End Sub

    Private Sub dgvSklad_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvSklad.DataError

        ' The handler does not set `ThrowException`, so the grid raises no exception; the user
        ' gets this message instead.
        MsgBox("В ячейку введена неверная информация. Возможно числовому полю было присвоено текстовое значение. Введите верное значение, либо нажмите ESC", MsgBoxStyle.OkOnly, "Внимание")


    End Sub

    ''' <summary>
    ''' Adds one row from the text boxes. ID is required and must not match an ID already shown in
    ''' column 0. Blank or non-numeric numbers become 0 and negatives are refused. The row is added
    ''' only to the dataset and reaches the database on save.
    ''' </summary>
    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click


        If txtID.Text.Trim = "" Then
            MsgBox("ID товара - обязательное поле. Заполните его, пожалуйста", MsgBoxStyle.OkOnly, "Внимание")
            Exit Sub
        End If
        For Each row As DataGridViewRow In dgvSklad.Rows

            If row.Cells(0).Value.ToString = txtID.Text Then

                MsgBox("Элемент с таким ID уже присутствует! Измените ID добавляемого товара", MsgBoxStyle.OkOnly, "Внимание")
                Exit Sub
            End If
        Next
        ' Price is not defaulted here, but a blank price still becomes "0" two steps later because
        ' an empty string is not numeric.
        If txtNDS.Text.Trim = "" Then txtNDS.Text = "0"
        If txtQuantity.Text.Trim = "" Then txtQuantity.Text = "0"
        If txtTransit.Text.Trim = "" Then txtTransit.Text = "0"

        txtID.Text = Replace(txtID.Text, "`", "")
        txtName.Text = Replace(txtName.Text, "`", "")
        txtMeasure.Text = Replace(txtMeasure.Text, "`", "")
        ' Non-numeric input is replaced without any warning; for example, "abc" in the price box
        ' adds the item with price 0.
        If IsNumeric(txtNDS.Text) = False Then txtNDS.Text = "0"
        If IsNumeric(txtPrice.Text) = False Then txtPrice.Text = "0"
        If IsNumeric(txtQuantity.Text) = False Then txtQuantity.Text = "0"
        If IsNumeric(txtTransit.Text) = False Then txtTransit.Text = "0"

        ' `Or` does not short-circuit, so all four values go through `CInt` before the result is
        ' known.
        If CInt(txtPrice.Text) < 0 Or CInt(txtQuantity.Text) < 0 Or CInt(txtNDS.Text) < 0 Or CInt(txtTransit.Text) < 0 Then
            MsgBox("НДС, цена, количество и транзит не могут быть отрицательными", MsgBoxStyle.OkOnly, "Неверное значение")
            Exit Sub
        End If

        ' Text is converted to the column types on assignment. If a conversion or Add fails, the
        ' error is shown and the inputs are kept.
        Try
            ' `NewRow` takes the table's schema but stays outside the table until `Rows.Add`, so a
            ' failed assignment leaves the table unchanged.
            Dim r As DataRow = ds.Tables("warehouse").NewRow

            r("productID") = txtID.Text
            r("productName") = txtName.Text
            r("price") = txtPrice.Text
            r("quantity") = txtQuantity.Text
            r("inTransiT") = txtTransit.Text
            r("NDS") = txtNDS.Text
            r("measure") = txtMeasure.Text

            ds.Tables("warehouse").Rows.Add(r)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Товар не добавлен")
            Exit Sub
        End Try
        ' The inputs are cleared only after a row has been added successfully.
        txtID.Text = ""
        txtName.Text = ""
        txtNDS.Text = ""
        txtPrice.Text = ""
        txtQuantity.Text = ""
        txtTransit.Text = ""
        txtMeasure.Text = ""


    End Sub

    Private Sub tmr2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr2.Tick
        lblUpdated.Text = ""
        ' Disabling the timer makes it fire once per save, not repeatedly.
        tmr2.Enabled = False

    End Sub

    Private Sub txtNDS_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNDS.KeyPress

        ' 7 is BEL. Pasted text is not filtered here.
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back And Asc(e.KeyChar) <> 7 Then
            e.Handled = True
        End If

    End Sub

    Private Sub txtTransit_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTransit.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back And Asc(e.KeyChar) <> 7 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQuantity.KeyPress
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back And Asc(e.KeyChar) <> 7 Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPrice_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPrice.KeyPress
        ' Price also accepts character 44, the comma, so a decimal fraction can be typed.
        If Char.IsDigit(e.KeyChar) = False And e.KeyChar <> ControlChars.Back And Asc(e.KeyChar) <> 7 And Asc(e.KeyChar) <> 44 Then
            e.Handled = True
        End If
    End Sub

    Private Sub dgvSklad_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSklad.CellContentClick

    End Sub

    ''' <summary>
    ''' Asks for a file name and writes an HTML page: a two-cell "-"/"+" control that changes the
    ''' font size, followed by a table with a header row and one row per grid row. Cancelling the
    ''' dialog writes nothing.
    ''' </summary>
    Private Sub btnCSV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCSV.Click
        If SaveFileDlg.ShowDialog = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If

        Dim file As String = SaveFileDlg.FileName
        Dim writer As StreamWriter = Nothing


        Try
            ' `False` overwrites an existing file instead of appending to it, and code page 1251
            ' is the Windows Cyrillic encoding.
            writer = My.Computer.FileSystem.OpenTextFileWriter(file, False, System.Text.Encoding.GetEncoding(1251))
            writer.WriteLine("<html>")
            writer.WriteLine("<title>Склад " & Now.ToString & "</title>")
            writer.WriteLine("<head>")
            writer.WriteLine("<script type=""text/javascript""><!--")
            writer.WriteLine("window.onload = function() {")
            ' Text selection by mouse is blocked on both "-" and "+" headings so that repeated
            ' clicks do not highlight them.
            writer.WriteLine("var element = document.getElementById('hh11');")
            writer.WriteLine("element.onselectstart = function () { return false; } // ie")
            writer.WriteLine("element.onmousedown = function () { return false; } // mozilla")
            writer.WriteLine("var element = document.getElementById('hh12');")
            writer.WriteLine("element.onselectstart = function () { return false; } // ie")
            writer.WriteLine("element.onmousedown = function () { return false; } // mozilla")
            writer.WriteLine("}")
            writer.WriteLine("")
            ' The font size starts at 18 and moves by one per click between 10 and 28. For
            ' example, ten "+" clicks from 18 reach 28, and further "+" clicks keep it at 28.
            writer.WriteLine("var min=10; var max=28; var dsi=18;")
            writer.WriteLine("function funTime(p){")
            writer.WriteLine("if (p == ""grow""){")
            writer.WriteLine("if(dsi!=max){")
            writer.WriteLine("dsi++;}}")
            writer.WriteLine("else {")
            writer.WriteLine("if(dsi!=min) {")
            writer.WriteLine("dsi--;}}")
            writer.WriteLine("")
            ' Every click sets the new size on all `p` elements, which wrap every header and data
            ' cell.
            writer.WriteLine("var p = document.getElementsByTagName('p');")
            writer.WriteLine("for(i=0;i<p.length;i++) {")
            writer.WriteLine("p[i].style.fontSize=dsi;")
            writer.WriteLine("}}")
            writer.WriteLine("--></script>")
            writer.WriteLine("")
            writer.WriteLine("<style type=""text/css""><!--")
            writer.WriteLine("BODY{scrollbar-face-color:#242424;scrollbar-arrow-color:#000000;scrollbar-track-color:#FFFFFF;")
            writer.WriteLine("scrollbar-shadow-color:#225522;scrollbar-highlight-color:#225522;}")
            writer.WriteLine("TABLE{border-style:solid;border-collapse:collapse;}")
            writer.WriteLine("p{font-size:18;color:#000000;}")
            writer.WriteLine("td{padding:8px;}")
            writer.WriteLine("h1{cursor:default}")
            writer.WriteLine("")
            writer.WriteLine("//--></style>")
            writer.WriteLine("</head>")

            writer.WriteLine("<body>")
            writer.WriteLine("<table border=1 bordercolor=#FFFFFF><tr>")
            writer.WriteLine("<td><h1 id=hh11 onClick=""funTime()"">-</h1></td><td><h1 id=hh12 onClick=funTime(""grow"")>+</h1></td>")
            writer.WriteLine("</tr></table>")
            writer.WriteLine("")
            writer.WriteLine("<center>")
            writer.WriteLine("<table border=1 bordercolor=#000000>")
            writer.WriteLine("<tr>")
            ' Header cells take the grid's column header texts, written without entity escaping.
            writer.WriteLine("<td><p>" & dgvSklad.Columns(0).HeaderText & "</p></td><td><p>" & dgvSklad.Columns(1).HeaderText & "</p></td><td><p>" & dgvSklad.Columns(2).HeaderText & "</p></td><td><p>" & dgvSklad.Columns(3).HeaderText & "</p></td><td><p>" & dgvSklad.Columns(4).HeaderText & "</p></td><td><p>" & dgvSklad.Columns(5).HeaderText & _
            "</p></td><td><p>" & dgvSklad.Columns(6).HeaderText & "</p></td>")

            writer.WriteLine("</tr>")

            ' Rows follow the grid's current order, and deleted rows are left out. In names and
            ' units, &, < and > are written as entities.
            For Each row As DataGridViewRow In dgvSklad.Rows

                writer.WriteLine("<tr>")

                ' IDs and numbers are written through `ToString`, so decimal separators follow the
                ' current culture.
                writer.WriteLine("<td><p>" & row.Cells(0).Value.ToString & "</p></td><td><p>" & Replace(Replace(Replace(row.Cells(1).Value.ToString, "&", "&amp;"), "<", "&lt;"), ">", "&gt;") & "</p></td><td><p>" & row.Cells(2).Value.ToString & "</p></td><td><p>" & row.Cells(3).Value.ToString & "</p></td><td><p>" & row.Cells(4).Value.ToString & "</p></td><td><p>" & row.Cells(5).Value.ToString & "</p></td><td><p>" & Replace(Replace(Replace(row.Cells(6).Value.ToString, "&", "&amp;"), "<", "&lt;"), ">", "&gt;") & "</p></td>")
                writer.WriteLine("</tr>")
            Next
            writer.WriteLine("</table>")
            writer.WriteLine("</center></body>")
            writer.WriteLine("</html>")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Ошибка экспорта")
        End Try

        ' After a write error the writer is still closed, and a partly written file may remain.
        If Not (writer Is Nothing) Then writer.Close()

    End Sub
End Class
