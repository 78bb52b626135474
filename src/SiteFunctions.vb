Namespace Passwordstate

    ''' <summary>
    ''' The session, role, styling and data functions that the site's pages call.
    ''' </summary>
    Public Module SiteFunctions

        Friend ReadOnly DataFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "App_Data", "Data.xml")

        Friend Function ReadData() As DataSet
            Dim ds As New DataSet
            SyncLock DataFile
                ds.ReadXml(DataFile)
            End SyncLock
            Return ds
        End Function

        ''' <summary>
        ''' Fills a new session from the signed-in user and the site's settings.
        ''' </summary>
        Public Sub QuerySessionStatus(ByVal pagePath As String)
            Dim session As SessionState.HttpSessionState = HttpContext.Current.Session
            If session("UserID") Is Nothing Then
                Dim settings As DataRow = ReadData().Tables("Settings").Rows(0)
                session("UserID") = HttpContext.Current.Request.ServerVariables("REMOTE_USER")
                session("MobileAccessPermissionsDefault") = settings.Item("MobileAccessPermissionsDefault").ToString
                session("PassiveNode") = CBool(settings.Item("PassiveNode"))
            End If
        End Sub

        ''' <summary>
        ''' True when the session's user holds the given security administrator role.
        ''' </summary>
        Public Function QueryIfSecurityAdminRole(ByVal role As String) As Boolean
            For Each dr As DataRow In ReadData().Tables("SecurityAdminRoles").Rows
                If dr.Item("UserID").ToString = HttpContext.Current.Session("UserID") AndAlso dr.Item("Role").ToString = role Then Return True
            Next
            Return False
        End Function

        ''' <summary>
        ''' The page styling kept in the settings, as a style element for the page's head.
        ''' </summary>
        Public Function ReturnCSSStyling() As String
            Return "<style type=""text/css"">" & ReadData().Tables("Settings").Rows(0).Item("CSSStyling").ToString & "</style>"
        End Function

    End Module

End Namespace
