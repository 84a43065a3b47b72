' Stand-in for the client framework's session class (TELTANORSystem.TELTANORNetBase.TELTANORClass): who is
' signed in (user, district, year, site, session) and where the servers are. Sign-in itself is a plain
' stand-in: the user and session come from the command line (USER=, SID=), the rest from the server
' stand-in's user record.
Namespace TELTANORSystem.TELTANORNetBase

    Public Module TELTANORClass

        Public Property UserName As String = ""
        Public Property UserDiNo As String = ""
        Public Property UserDiName As String = ""
        Public Property UserYear As String = ""
        Public Property UserSite As String = ""
        Public Property SessionID As String = ""
        Public Property Port As Integer
        Public Property Server As String = "127.0.0.1"
        Friend Property ServerDataTypeOfSession As String = ""
        ''' <summary>Nothing in the stand-in needs the main form.</summary>
        Public Sub RegisterMainForm(ByVal theForm As Form)
        End Sub

        ''' <summary>The user's security string for the key (CHGDIS0, EMPMASK, ...), from position start for length characters.</summary>
        Public Function ProcessRequestForUSERSEC(ByVal key As String, ByVal start As Integer, ByVal length As Integer) As String
            Dim replies = TELTANORStartup.Connection.Request("USERSEC", UserName, key)
            Dim value As String = If(replies.Count > 0, replies(0)(1), "")
            Return Mid(value.PadRight(start + length - 1), start, length)
        End Function

        ''' <summary>The port of the server that runs the module; the server stand-in serves every module on one port.</summary>
        Public Function GetServerPortFromModuleName(ByVal app As String, ByVal [module] As String, ByVal defaultPort As String) As String
            Return ModuleServerField(app, [module], 2, defaultPort)
        End Function

        Public Function GetServerIPFromModuleName(ByVal app As String, ByVal [module] As String, ByVal defaultServer As String) As String
            Return ModuleServerField(app, [module], 1, defaultServer)
        End Function

        ''' <summary>Field 1 (address) or 2 (port) of the server stand-in's answer for the module; the default when it gives none.</summary>
        Private Function ModuleServerField(ByVal app As String, ByVal [module] As String, ByVal index As Integer, ByVal defaultValue As String) As String
            Dim replies = TELTANORStartup.Connection.Request("MODULESERVER", app, [module])
            If replies.Count > 0 AndAlso replies(0)(index) <> "" Then Return replies(0)(index)
            Return defaultValue
        End Function

    End Module

End Namespace
