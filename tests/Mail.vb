Imports System.IO
Imports MimeKit

''' <summary>The mail server stand-in, started once for the tests, and the settings that point at it.</summary>
Public Module Mail
    Public Const Password As String = "secret"
    Public Const Shop As String = "shop@example.com"
    Private started As Boolean

    ''' <summary>Empties every mailbox and enters the settings as a user would, in Form1.</summary>
    Public Sub Setup(Optional ByVal pass As String = Password)
        If Not started Then
            Global.MailServer.MailServer.Start(12525, 11110, Password, "mail")
            started = True
        End If
        If Directory.Exists("mail") Then Directory.Delete("mail", True)
        Dim f As emailclient.Form1 = emailclient.My.MyProject.Forms.Form1
        f.TextBox2.Text = Shop
        f.TextBox3.Text = pass
        f.TextBox1.Text = "127.0.0.1"
        f.POP3PORTtxt.Text = "11110"
        f.SMTPtxt.Text = "127.0.0.1"
        f.SMTPPORTtxt.Text = "12525"
        f.CheckBox1.Checked = False
        f.txtSubject.Text = "Счет на оплату"
        f.txtPisma.Text = "Счет во вложении"
        f.RadioHTML.Checked = True
    End Sub

    Public Function Inbox(ByVal address As String) As List(Of MimeMessage)
        Dim folder As String = Global.MailServer.MailServer.Mailbox(address)
        If Not Directory.Exists(folder) Then Return New List(Of MimeMessage)
        Return Directory.GetFiles(folder).OrderBy(Function(f) f).Select(Function(f) MimeMessage.Load(f)).ToList()
    End Function

    ''' <summary>Sends a letter to the shop through the stand-in's SMTP side.</summary>
    Public Sub Send(ByVal from As String, ByVal body As String)
        Dim smtp As New System.Net.Mail.SmtpClient("127.0.0.1", 12525)
        smtp.Credentials = New System.Net.NetworkCredential(from, Password)
        smtp.Send(New System.Net.Mail.MailMessage(from, Shop, "Заказ", body))
    End Sub
End Module
