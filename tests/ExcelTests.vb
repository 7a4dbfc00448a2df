Imports System.IO

Public Class ExcelTests

    ''' <summary>Starts the program again, as obzor_Load decides the formats that the settings offer.</summary>
    Private Shared Function Restart() As emailclient.Form1
        ' Excel is re-enabled and both radio buttons are cleared, so the values seen afterwards
        ' can only come from the Load of the new obzor, which Show runs. The form is disposed once
        ' Load is done, and the shared Form1 that holds the outcome is returned.
        Dim settings As emailclient.Form1 = emailclient.My.MyProject.Forms.Form1
        settings.RadioExcel.Enabled = True
        settings.RadioHTML.Checked = False
        settings.RadioExcel.Checked = False
        Dim start As New emailclient.obzor()
        start.Show()
        start.Dispose()
        Return settings
    End Function

    ' One test: once registered, Excel stays registered in this process (Mono keeps the key).
    <Fact>
    Public Sub ExcelIsOfferedOnlyWhereRegisteredAndChosenItWritesTheBookMailsItAndReservesTheOrder()
        UI.Run(Sub()
                   PendingOrdersTests.Arrange()
                   Mail.Setup()
                   UI.Main()
                   ' ClassesRoot now exists but has no excel.application entry under it, so the
                   ' start must disable the Excel choice and fall back to HTML.
                   Directory.CreateDirectory("registry/ClassesRoot")
                   Dim settings As emailclient.Form1 = Restart()
                   Assert.False(settings.RadioExcel.Enabled)
                   Assert.True(settings.RadioHTML.Checked)
                   Directory.CreateDirectory("registry/ClassesRoot/excel.application")
                   settings = Restart()
                   Assert.True(settings.RadioExcel.Enabled)
                   Assert.True(settings.RadioExcel.Checked)

                   Dim outcome As String = Nothing
                   ' Removing an older book makes the read below see only what this approval
                   ' wrote.
                   File.Delete("orders/10.xls")
                   PendingOrdersTests.InPending(Sub(f) outcome = PendingOrdersTests.Approve(f))
                   Assert.Equal("Заказ обработан. Счет отправлен", outcome)
                   Dim book As String() = File.ReadAllLines("orders/10.xls")
                   Dim today As String = Now.Day & "." & Now.Month & "." & Now.Year
                   ' Each expected line is "заказ" followed by row, column and text, separated by
                   ' tabs. Row 17 holds Гвозди with кг, quantity 3 and the NDS of 18 from Arrange.
                   For Each cell As String In {"1	5	Счет на оплату №", "1	6	10", "2	6	" & today, "10	2	ООО Ромашка", "11	2	г. Тверь", "12	2	р/с 123",
                                               "16	2	Товар", "17	2	Гвозди", "17	3	кг", "17	4	3", "17	7	18", "18	2	Шурупы", "18	4	2"}
                       Assert.Contains("заказ	" & cell, book)
                   Next
                   Dim letter As MimeKit.MimeMessage = Assert.Single(Mail.Inbox("buyer@example.com"))
                   Assert.Equal("10.xls", letter.Attachments.Single().ContentDisposition.FileName)
                   ' Both lines of order 10 must have moved to reserved.
                   Assert.Equal({"10", "10"}, UI.Query("SELECT orderN FROM reserved"))
               End Sub)
    End Sub

End Class
