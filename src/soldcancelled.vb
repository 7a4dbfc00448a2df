' Lists the orders held in either the sold or the cancelled table of a local SQL Server Compact
' database, chosen by a radio button, and shows the items of the selected order in a second grid.
' Order headers are read on a background worker with its own connection. Each row reaches the UI
' thread as a progress report. Item rows are queried synchronously through the connection kept by
' the obzor form. The selection handler is detached while a list loads and reattached when the
' worker completes, so item queries run only against a finished list. The delete buttons empty a
' whole table after confirmation and reload the view when it shows that table.
Imports System.Data.SqlServerCe
Imports System.ComponentModel

Public Class soldcancelled

    ''' <summary>
    ''' Set by the worker when it sees a cancellation request, reset by showOrders, and shown
    ''' through lblOtmeneno when the worker completes.
    ''' </summary>
    Private otmeneno As Boolean
    ''' <summary>
    ''' Created anew on each worker run and closed in RunWorkerCompleted.
    ''' </summary>
    Private myconnec As SqlCeConnection

    Private Sub soldcancelled_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        'если идет процесс - отсылаем запрос на его отмену
        If (bwSold.IsBusy) = True Then
            bwSold.CancelAsync()
            ' Keeps the form open while the worker winds down; nothing here closes it afterwards,
            ' so the user has to close it again.
            e.Cancel = True
        End If

    End Sub

    Private Sub soldcancelled_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showOrders()
    End Sub

    ''' <summary>
    ''' RunWorkerAsync throws if the worker is still busy; grouppanel stays disabled until
    ''' RunWorkerCompleted re-enables it.
    ''' </summary>
    Public Sub showOrders()
        ' Detached so that clearing and refilling orderInfo does not start an item query for each
        ' selection change during loading.
        RemoveHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
        otmeneno = False
        lblOtmeneno.Visible = False
        orderInfo.Rows.Clear()
        DataGridView2.Rows.Clear()
        If RadioSold.Checked = True Then
            Me.Text = " Отгруженные заказы"
        Else
            Me.Text = " Отмененные заказы"
        End If
        grouppanel.Enabled = False
        bwSold.RunWorkerAsync()
    End Sub

    Private Sub orderInfo_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles orderInfo.KeyDown
        If e.KeyCode = Keys.Tab Then
            ' Marking Tab as handled stops the grid from moving between cells on Tab.
            e.Handled = True
        End If
    End Sub

    Private Sub orderInfo_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles orderInfo.SelectionChanged

        ' If the shared connection cannot be opened, the handler returns quietly and leaves the
        ' item grid as it was, because the clear comes after this block.
        Try
            If My.Forms.obzor.myConn.State <> ConnectionState.Open Then
                My.Forms.obzor.myConn.Open()
            End If
        Catch ex As Exception
            Try
                If My.Forms.obzor.myConn.State <> ConnectionState.Closed Then
                    My.Forms.obzor.myConn.Close()
                End If
            Catch
            End Try
            Exit Sub
        End Try

        DataGridView2.Rows.Clear()
        'далее делаем выборку товаров заказа из таблицы sold или cancelled
        If orderInfo.CurrentCell Is Nothing Then
            My.Forms.obzor.myConn.Close()
            Exit Sub
        End If

        ' Column 0 holds the order number; a row without one ends the query with an empty item
        ' grid.
        If String.IsNullOrEmpty(orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value) Then
            My.Forms.obzor.myConn.Close()
            Exit Sub
        End If

        Dim Selected_command As New SqlCeCommand
        Dim dataItem(3) As String
        If RadioSold.Checked = True Then
            Selected_command.Connection = My.Forms.obzor.myConn
            Selected_command.CommandText = "SELECT productID, productName, quantity, price FROM sold  WHERE orderN=@orderN"
        Else
            Selected_command.Connection = My.Forms.obzor.myConn
            Selected_command.CommandText = "SELECT productID, productName, quantity, price FROM cancelled  WHERE orderN=@orderN"
        End If
        ' The order number is passed as a parameter in its text form.
        Selected_command.Parameters.AddWithValue("@orderN", orderInfo.Item(0, orderInfo.CurrentCell.RowIndex).Value.ToString)
        Dim Selected_reader As SqlCeDataReader = Selected_command.ExecuteReader()
        While Selected_reader.Read
            dataItem.SetValue(Selected_reader.Item(0).ToString, 0)
            dataItem.SetValue(Selected_reader.Item(1).ToString, 1)
            dataItem.SetValue(Selected_reader.Item(2).ToString, 2)
            dataItem.SetValue(Selected_reader.Item(3).ToString, 3)
            DataGridView2.Rows.Add(dataItem)
        End While
        Selected_reader.Close()

        If My.Forms.obzor.myConn.State <> ConnectionState.Closed Then
            My.Forms.obzor.myConn.Close()
        End If

    End Sub

    Private Sub RadioCancelled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioCancelled.CheckedChanged
        showOrders()
    End Sub

    ''' <summary>
    ''' The table is chosen by RadioSold as it stands when the worker reads it.
    ''' </summary>
    Private Sub bwSold_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bwSold.DoWork

        myconnec = New SqlCeConnection
        myconnec.ConnectionString = "DataSource=" & Application.StartupPath & "\database.sdf"

        Try
            If myconnec.State <> ConnectionState.Open Then
                myconnec.Open()
            End If
        Catch ex As Exception
            ' After an open failure the method returns with no rows, and RunWorkerCompleted still
            ' runs and re-enables the panel.
            MsgBox(ex.Message)
            Try
                If myconnec.State <> ConnectionState.Closed Then
                    myconnec.Close()
                End If
            Catch
            End Try
            Exit Sub
        End Try

        Dim Grab_Orders As New SqlCeCommand
        Grab_Orders.Connection = myconnec

        If RadioSold.Checked = True Then
            ' GROUP BY gives one row per order; MAX picks a single date and customer name from
            ' that order's item rows.
            Grab_Orders.CommandText = "SELECT orderN, MAX(reserveDate), max(customerName) FROM sold GROUP BY orderN"
        Else
            Grab_Orders.CommandText = "SELECT orderN, MAX(reserveDate), max(customerName) FROM cancelled GROUP BY orderN"
        End If

        Dim Grab_Orders_Reader As SqlCeDataReader = Grab_Orders.ExecuteReader

        While Grab_Orders_Reader.Read()

            ' After cancellation the loop keeps reading but reports nothing more. For example,
            ' with 50 orders and a cancel after 10 reports, 10 rows stay shown, the other 40 are
            ' read and skipped, and the label appears.
            If bwSold.CancellationPending = False Then
                ' Rows with a blank order number are skipped.
                If Grab_Orders_Reader.Item(0).ToString.Trim() <> "" Then
                    Dim dataItem(2) As String
                    dataItem(0) = Grab_Orders_Reader.Item(0).ToString
                    Dim datesince As String = Grab_Orders_Reader.Item(1).ToString
                    ' Keeps only the first 10 characters of the date text; shorter text is kept
                    ' whole.
                    datesince = Strings.Left(datesince, 10)
                    dataItem(1) = datesince
                    dataItem(2) = Grab_Orders_Reader.Item(2).ToString
                    ' Only UserState is used by ProgressChanged; the value 1 is ignored.
                    bwSold.ReportProgress(1, dataItem)
                End If
            Else
                otmeneno = True
            End If

        End While

    End Sub

    Private Sub bwSold_ProgressChanged(ByVal sender As System.Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles bwSold.ProgressChanged
        ' Runs on the UI thread and turns each reported array into a three-cell row of order
        ' number, date and customer.
        Dim dataItem() As String = CType(e.UserState, String())
        Dim row As New DataGridViewRow
        row.CreateCells(orderInfo)
        row.SetValues(New Object() {dataItem(0), dataItem(1), dataItem(2)})
        orderInfo.Rows.Add(row)
    End Sub

    Private Sub bwSold_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bwSold.RunWorkerCompleted

        'закрытие соединения
        If myconnec.State <> ConnectionState.Closed Then
            myconnec.Close()
        End If

        If otmeneno = True Then
            lblOtmeneno.Visible = True
        End If

        ' Selecting the first cell here sets CurrentCell before the handler is attached, so no
        ' item query runs yet.
        If orderInfo.RowCount > 0 Then
            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells(0)
        End If

        If orderInfo.RowCount > 0 Then
            If Not orderInfo.CurrentCell Is Nothing Then
                ' The cell is deselected so that selecting it again after AddHandler raises
                ' SelectionChanged with the handler attached, which loads the first order's items.
                orderInfo.CurrentCell.Selected = False
            End If
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
            orderInfo.Rows(0).Cells(0).Selected = True
            orderInfo.CurrentCell = orderInfo.SelectedCells(0)
            orderInfo.Focus()
        Else
            ' With an empty list there is no current cell, so the handler is attached and no item
            ' query runs.
            AddHandler orderInfo.SelectionChanged, AddressOf orderInfo_SelectionChanged
            orderInfo.CurrentCell = Nothing
        End If

        grouppanel.Enabled = True

    End Sub

    ''' <summary>
    ''' Removes every row of cancelled through the obzor form's connection, then closes that
    ''' connection even if the delete failed.
    ''' </summary>
    Private Sub btnDelCanc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelCanc.Click
        If MsgBox("Вы действительно хотите удалить все отмененные заказы?", _
        MsgBoxStyle.YesNo, "Необходимо ваше подтверждение!") = MsgBoxResult.No Then Exit Sub
        Try
            If My.Forms.obzor.myConn.State <> ConnectionState.Open Then
                My.Forms.obzor.myConn.Open()
            End If
            ' A failure of the delete is shown, and the connection is closed either way.
            Dim Delete_command As New SqlCeCommand("DELETE FROM cancelled", My.Forms.obzor.myConn)
            Delete_command.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Заказы не удалены")
        End Try
        Try
            If My.Forms.obzor.myConn.State <> ConnectionState.Closed Then
                My.Forms.obzor.myConn.Close()
            End If
        Catch
        End Try
        ' Only the cancelled view changes, so the list is reloaded just when it is showing.
        If RadioCancelled.Checked = True Then
            showOrders()
        End If
    End Sub

    ''' <summary>
    ''' Same as btnDelCanc_Click, but removes every row of sold and reloads only when the sold view
    ''' is showing.
    ''' </summary>
    Private Sub btnDelSold_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelSold.Click
        If MsgBox("Вы действительно хотите удалить все отгруженные заказы?", _
        MsgBoxStyle.YesNo, "Необходимо ваше подтверждение!") = MsgBoxResult.No Then Exit Sub
        Try
            If My.Forms.obzor.myConn.State <> ConnectionState.Open Then
                My.Forms.obzor.myConn.Open()
            End If
            Dim Delete_command As New SqlCeCommand("DELETE FROM sold", My.Forms.obzor.myConn)
            Delete_command.ExecuteNonQuery()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly, "Заказы не удалены")
        End Try
        Try
            If My.Forms.obzor.myConn.State <> ConnectionState.Closed Then
                My.Forms.obzor.myConn.Close()
            End If
        Catch
        End Try
        If RadioSold.Checked = True Then
            showOrders()
        End If
    End Sub
End Class
