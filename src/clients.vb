' Edits the clients table of a SQL Server Compact database through the connection shared on obzor,
' using a grid bound to the DataSet ds2. Load fills ds2 through the adapter ada and binds the six
' grid columns to it. Edits made in the grid or added from the text boxes live only in ds2 until
' the save button runs ada.Update, and closing the form with pending changes offers the same save.
' After a save, lblUpdated shows the row count until the first tick of tmr1 clears it.
Imports System.Data.SqlServerCe

Public Class clients
    Private ada As SqlCeDataAdapter
    Private ds2 As New DataSet
    Private flag As Boolean

    Private Sub clients_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' GetChanges returns Nothing when no row is added, modified or deleted, so a form without
        ' edits closes without asking.
        If ds2.GetChanges IsNot Nothing Then
            If MsgBox("Сохранить изменения?", vbYesNo, "Информация была изменена") = vbYes Then
                ' The handler ignores its arguments, so calling it with Nothing is enough. If the
                ' save fails, the edits are still there and the form stays open.
                btnChanges_Click(Nothing, Nothing)
                If ds2.GetChanges IsNot Nothing Then e.Cancel = True
            End If
        End If
        ' The timer is stopped so that it does not tick after the form has closed.
        If tmr1.Enabled = True Then
            tmr1.Enabled = False
        End If
    End Sub


    Private Sub clients_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' If opening fails, the message is shown and the method leaves before ada is created,
            ' so the grid stays empty.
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
        ds2.Clear()
        dgvClients.AutoGenerateColumns = False
        ' The command builder created at save time derives its insert, update and delete commands
        ' from this query.
        Dim commandDB As New SqlCeCommand("SELECT * FROM clients", obzor.myConn)
        ada = New SqlCeDataAdapter(commandDB)
        ada.Fill(ds2, "clients")
        ' The validating handler relies on this order, with index 2 for the e-mail and index 3 for
        ' the discount.
        dgvClients.Columns(0).DataPropertyName = "clientID"
        dgvClients.Columns(1).DataPropertyName = "clientName"
        dgvClients.Columns(2).DataPropertyName = "clientEmail"
        dgvClients.Columns(3).DataPropertyName = "discount"
        dgvClients.Columns(4).DataPropertyName = "clientAdress"
        dgvClients.Columns(5).DataPropertyName = "clientBank"
        dgvClients.DataSource = ds2
        dgvClients.DataMember = "clients"
        txtID.Text = ""
        txtName.Text = ""
        txtEmail.Text = ""
        txtSkidka.Text = ""
        txtAdress.Text = ""
        txtBank.Text = ""
        ' Fill and Update open a closed connection themselves and close it again, so the
        ' connection is left closed between calls.
        obzor.myConn.Close()
    End Sub

    Private Sub dgvClients_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvClients.CellValidating
        Dim cell As DataGridViewCell = dgvClients(e.ColumnIndex, e.RowIndex)
        If cell.IsInEditMode = True Then

            Dim cellControl As Control = dgvClients.EditingControl
            ' Backquotes are stripped from the edited text before it is checked or committed.
            cellControl.Text = Replace(cellControl.Text, "`", "")

            If e.ColumnIndex = 2 Then
                ' Only the presence of both characters is checked, anywhere in the text: "a@b" is
                ' rejected, while "x.y@z" passes.
                If cellControl.Text.IndexOf("@") = -1 Or cellControl.Text.IndexOf(".") = -1 Then
                    MsgBox("Введен неверный адрес e-mail", vbOKOnly, "Пожалуйста, исправьте!")
                    e.Cancel = True
                End If
            End If

            ' Non-numeric text is not rejected here. If the column cannot take it, the grid raises
            ' DataError when the value is committed.
            If e.ColumnIndex = 3 And IsNumeric(cellControl.Text) Then
                If CInt(cellControl.Text) < 0 Then
                    MsgBox("Скидка не может быть отрицательным числом", vbOKOnly, "Пожалуйста, исправьте!")
                    e.Cancel = True
                End If
            End If
        End If
    End Sub

    Private Sub dgvClients_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvClients.DataError
        ' The handler only shows the message. The cell keeps the bad value until the user corrects
        ' it or presses Esc.
        MsgBox("В ячейку введена неверная информация. Возможно числовому полю было присвоено текстовое значение. Введите верное значение, либо нажмите ESC", vbOKOnly, "Внимание")
    End Sub

    Private Sub btnChanges_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnChanges.Click
        ' The builder attaches its commands to ada, and Update uses them for added, changed and
        ' deleted rows.
        Dim objCmdBuilder As New SqlCeCommandBuilder(ada)
        Try
            ' When every row is saved, Update accepts the changes in ds2, so the closing handler
            ' then finds no changes.
            Dim n As Integer = ada.Update(ds2, "clients") ' этот метод возвращает число успешно обновленных записей
            lblUpdated.Text = "Обновлено " & n
            tmr1.Enabled = True
        Catch ex As SqlCeException
            If ex.NativeError = 25005 Then
                MsgBox("Имеется пустая строка, либо отсутствует значение в колонке ID", MsgBoxStyle.Information, "Изменения не сохранены")
                ' Error 25005 throws away every unsaved edit by reloading the table from the
                ' database. Other failures keep the edits, so that they can be corrected.
                ds2.Clear()
                ada.Fill(ds2, "clients")
            Else
                MsgBox(ex.Message, MsgBoxStyle.Information, "Изменения не сохранены")
            End If
        End Try
    End Sub

    Private Sub btnDelRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelRow.Click
        ' CurrentCell is Nothing when the grid has no rows.
        If dgvClients.CurrentCell Is Nothing Then
            Exit Sub
        End If
        ' Delete only marks the row in ds2. The database row is removed on the next save.
        CType(dgvClients.CurrentRow.DataBoundItem, DataRowView).Delete()
    End Sub

    Private Sub btnAddRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddRow.Click
        If txtID.Text.Trim = "" Then
            MsgBox("ID клиента должен быть указан обязательно", vbOKOnly, "Отсутствует ID")
            Exit Sub
        End If
        If txtEmail.Text.Trim = "" Then
            MsgBox("Адрес e-mail должен быть указан обязательно", vbOKOnly, "Отсутствует адрес e-mail")
            Exit Sub
        End If
        If txtEmail.Text.IndexOf("@") = -1 Or txtEmail.Text.IndexOf(".") = -1 Then
            MsgBox("Неверный адрес e-mail", vbOKOnly, "Исправьте")
            Exit Sub
        End If

        ' The IDs are compared as exact text. txtID is not trimmed, so " 5" does not match an
        ' existing "5".
        For Each dgr As DataGridViewRow In dgvClients.Rows
            If dgr.Cells(0).Value.ToString = txtID.Text Then
                MsgBox("Элемент с таким ID уже присутствует! Измените ID добавляемого клиента", vbOKOnly, "Внимание")
                Exit Sub
            End If
        Next dgr

        ' An empty discount is stored as 0.
        If txtSkidka.Text.Trim = "" Then txtSkidka.Text = "0"

        txtID.Text = Replace(txtID.Text, "`", "")
        txtName.Text = Replace(txtName.Text, "`", "")
        txtEmail.Text = Replace(txtEmail.Text, "`", "")
        txtAdress.Text = Replace(txtAdress.Text, "`", "")
        txtBank.Text = Replace(txtBank.Text, "`", "")

        ' KeyPress blocks typed non-digits, but pasted text can still get through, and it is reset
        ' to 0 here.
        If IsNumeric(txtSkidka.Text) = False Then txtSkidka.Text = "0"
        If CInt(txtSkidka.Text) < 0 Then
            MsgBox("Скидка не может быть отрицательным числом", vbOKOnly, "Неверное значение")
            Exit Sub
        End If

        Try
            ' The text values are converted to the column types when they are assigned. Any
            ' conversion or constraint error is caught below.
            Dim NewDR As DataRow = ds2.Tables("clients").NewRow()
            NewDR("clientID") = txtID.Text
            NewDR("clientName") = txtName.Text
            NewDR("clientEmail") = txtEmail.Text
            NewDR("discount") = txtSkidka.Text
            NewDR("clientAdress") = txtAdress.Text
            NewDR("clientBank") = txtBank.Text
            ds2.Tables("clients").Rows.Add(NewDR)
        Catch ex As Exception
            ' The entry stays in the fields, so that it can be corrected.
            MsgBox(ex.Message, vbOKOnly, "Клиент не добавлен")
            Exit Sub
        End Try

        ' The fields are cleared only after the row has been added.
        txtID.Text = ""
        txtName.Text = ""
        txtEmail.Text = ""
        txtSkidka.Text = ""
        txtAdress.Text = ""
        txtBank.Text = ""
    End Sub

    Private Sub txtSkidka_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSkidka.KeyPress
        If (Not Char.IsDigit(e.KeyChar)) And (e.KeyChar <> ControlChars.Back) And (e.KeyChar <> ChrW(7)) Then
            ' Запрещаем ввод букв и символов.
            e.Handled = True
        End If
    End Sub

    Private Sub tmr1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmr1.Tick
        ' Disabling the timer makes it fire once per save.
        tmr1.Enabled = False
        lblUpdated.Text = ""
    End Sub

End Class
