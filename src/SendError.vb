' Shows the current Windows account's name, owner and user identifiers in message boxes, then
' sends a fixed test message through an SMTP server on the local machine, printing any failure to
' the console.
Imports System.Net.Mail
Imports System.Security.Principal


Public Class SendError
    Public Sub Main()
        Dim InfoString$

        ' Built from the executing assembly's own version resource: ProductName, " v",
        ' ProductVersion, then Comments, framed by blank lines.
        InfoString = vbCrLf & vbCrLf & _
                        FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).ProductName & _
                        " v" & _
                        FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).ProductVersion & _
                        vbCrLf & _
                        FileVersionInfo.GetVersionInfo(Reflection.Assembly.GetExecutingAssembly.Location).Comments & _
                        vbCrLf & vbCrLf


        ' Each box blocks until dismissed, so sending starts only after all three close.
        MsgBox(WindowsIdentity.GetCurrent().Name)
        MsgBox(WindowsIdentity.GetCurrent().Owner.ToString())
        MsgBox(WindowsIdentity.GetCurrent().User.ToString())

        Try
            Using Mail As New MailMessage()
                Mail.From = New MailAddress("me@mycompany.com")
                Mail.To.Add("you@yourcompany.com")
                Mail.Subject = "This is an email"
                Mail.Body = "this is a sample body"

                Using smtp As New SmtpClient("127.0.0.1")
                    smtp.Send(Mail)
                End Using
            End Using
        Catch ex As Exception
            Console.WriteLine("EXCEPTION " & ex.Message & vbCrLf)
        End Try
    End Sub
End Class
