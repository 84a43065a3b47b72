' Stand-in for the client framework's finance-server helpers (TELTANORSystem.TELTANORNetBase): the account
' checks (AcctManager) and the GL account lookup window (GLLookupWrapper, which stands in for the separate
' QSSGLAccountLookup program). Both ask the finance part of the server stand-in for its accounts.
Namespace TELTANORSystem.TELTANORNetBase

    Public Class AcctManager

        ''' <summary>The accounts of a district and year to check.</summary>
        Public Class AccountClassValidationInfoRequestBuffer
            Public ReadOnly District As String
            Public ReadOnly Year As String
            Public ReadOnly Accounts As String()

            Public Sub New(ByVal district As String, ByVal year As String, ByVal accounts As String(), ByVal flag As String)
                Me.District = district
                Me.Year = year
                Me.Accounts = accounts
            End Sub
        End Class

        ''' <summary>The result of one account: ErrCode "00" when it is valid, else the code and the reason.</summary>
        Public Class AccountClassValidationInfo
            Public Account As String
            Public ErrCode As String
            Public Message As String

            Public Overrides Function ToString() As String
                Return Account.Trim & ": " & Message
            End Function
        End Class

        ''' <summary>Checks each non-blank account with the finance server; msg is set when the check could not be made.</summary>
        Public Shared Function GetAccountClassValidationInfo(ByVal socket As TELTANORSocketProxy, ByVal request As AccountClassValidationInfoRequestBuffer, ByRef msg As String) As AccountClassValidationInfo()
            Dim result As New List(Of AccountClassValidationInfo)
            Try
                For Each acct In request.Accounts
                    If acct Is Nothing OrElse acct.Trim = "" Then Continue For
                    Dim r = TELTANORStartup.Connection.Request("GLVALIDATE", request.District, request.Year, acct.Trim)(0)
                    result.Add(New AccountClassValidationInfo With {.Account = acct, .ErrCode = r(1), .Message = r(2)})
                Next
            Catch ex As Exception
                msg = "Account validation failed: " & ex.Message
                Return Nothing
            End Try
            Return result.ToArray
        End Function
    End Class

    ''' <summary>The GL account lookup: a window listing the finance server's accounts; the one picked is AccountReturned.</summary>
    Public Class GLLookupWrapper
        Public Shared Property UserDI As String = ""
        Public Shared Property UserYR As String = ""
        Public Shared Property UserSite As String = ""
        Public Shared Property SessionID As String = ""
        Public Shared Property DATAName As String = ""
        Public Shared Property DontReturnAcct As Boolean
        Public Shared Property AccountReturned As String = ""
        Private Shared _window As Form

        ''' <summary>0 when the lookup is free (and clears the last account), 1 when a lookup window is already open.</summary>
        Public Shared Function InitLookup() As Integer
            If _window IsNot Nothing AndAlso Not _window.IsDisposed AndAlso _window.Visible Then Return 1
            AccountReturned = ""
            Return 0
        End Function

        Public Shared Sub ShowLookUp(ByVal owner As Object)
            Dim list As New ListBox With {.Dock = DockStyle.Fill}
            For Each r In TELTANORStartup.Connection.Request("GLACCOUNTS", UserDI, UserYR)
                list.Items.Add(r(1) & "  " & r(2))
            Next
            _window = New Form With {.Text = "GL Account Lookup", .Size = New Size(420, 320), .StartPosition = FormStartPosition.CenterScreen}
            _window.Controls.Add(list)
            AddHandler list.DoubleClick, Sub()
                                             If list.SelectedItem Is Nothing Then Return
                                             If Not DontReturnAcct Then AccountReturned = CStr(list.SelectedItem).Split(" "c)(0).Replace("-", "")
                                             _window.Close()
                                         End Sub
            _window.Show()
        End Sub
    End Class

End Namespace
