Imports System.Threading
Imports emailclient.My

''' <summary>
''' Checks that the settings window writes every field to the application settings and reads them
''' all back after a save and reload.
''' </summary>
Public Class SettingsTests

    <Fact>
    Public Sub EveryValueEnteredIsKeptAfterARestartAndOnAnotherThread()
        UI.Run(Sub()
                   UI.Main()
                   ' The answer is registered before the settings button is clicked. It fills
                   ' every field and closes the form, which stores the values.
                   UI.Answer(Of emailclient.Form1)(Sub(s)
                                                        s.TextBox2.Text = "shop@example.com"
                                                        s.TextBox3.Text = "pa55"
                                                        s.TextBox1.Text = "pop.example.com"
                                                        s.POP3PORTtxt.Text = "995"
                                                        s.SMTPtxt.Text = "smtp.example.com"
                                                        s.SMTPPORTtxt.Text = "465"
                                                        s.CheckBox1.Checked = True
                                                        s.txtSubject.Text = "Счет"
                                                        s.txtPisma.Text = "Во вложении"
                                                        s.timerMin.Value = 7
                                                        s.RadioHTML.Checked = True
                                                        s.Close()
                                                    End Sub)
                   UI.Main().settingsBtn.PerformClick()
                   ' What MyApplication does on exit, and what the next start reads.
                   MySettings.Default.Save()
                   MySettings.Default.Reload()
                   Try
                       Dim values As Func(Of emailclient.Form1, Object()) = Function(s) New Object() {s.TextBox2.Text, s.TextBox3.Text, s.TextBox1.Text, s.POP3PORTtxt.Text, s.SMTPtxt.Text, s.SMTPPORTtxt.Text, s.CheckBox1.Checked, s.txtSubject.Text, s.txtPisma.Text, s.timerMin.Value, s.RadioHTML.Checked, s.RadioExcel.Checked}
                       ' Uses 7D because timerMin.Value is a Decimal, and the object arrays
                       ' compare by type. RadioExcel must be False once HTML is chosen.
                       Dim expected As Object() = {"shop@example.com", "pa55", "pop.example.com", "995", "smtp.example.com", "465", True, "Счет", "Во вложении", 7D, True, False}
                       Assert.Equal(expected, values(New emailclient.Form1()))
                       Dim other As Object() = Nothing
                       ' My.Forms instances are per thread, so this thread builds its own Form1.
                       ' It must still show the same stored values.
                       Dim t As New Thread(Sub() other = values(MyProject.Forms.Form1))
                       t.Start()
                       t.Join()
                       Assert.Equal(expected, other)
                   Finally
                       ' Reset stops these values from reaching later tests. LicenseReaded is set
                       ' to True again afterwards.
                       MySettings.Default.Reset()
                       MySettings.Default.LicenseReaded = True
                   End Try
               End Sub)
    End Sub

End Class
