Namespace Passwordstate

    ''' <summary>
    ''' Password lists, folders and their permission entries, kept in the site's data file.
    ''' </summary>
    Public Class PasswordList

        ''' <summary>
        ''' The password lists and folders whose name holds the filter; an empty filter gives all.
        ''' </summary>
        Public Shared Function QueryPasswordListsForBulkMove(ByVal filter As String) As DataTable
            Dim dt As DataTable = ReadData().Tables("PasswordLists")
            For Each dr As DataRow In dt.Select()
                If dr.Item("PasswordList").ToString.IndexOf(filter, StringComparison.OrdinalIgnoreCase) < 0 Then dt.Rows.Remove(dr)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' The permission entries of the given password lists.
        ''' </summary>
        Public Shared Function QueryPasswordListsACL(ByVal passwordListIDs As String()) As DataTable
            Dim dt As DataTable = ReadData().Tables("PasswordListsACL")
            For Each dr As DataRow In dt.Select()
                If Not passwordListIDs.Contains(dr.Item("PasswordListID").ToString) Then dt.Rows.Remove(dr)
            Next
            Return dt
        End Function

        ''' <summary>
        ''' Stores whether the permission entry may use mobile access.
        ''' </summary>
        Public Shared Sub EnableDisableMobileAccess(ByVal passwordListACLID As String, ByVal enable As Boolean)
            SyncLock DataFile
                Dim ds As DataSet = ReadData()
                For Each dr As DataRow In ds.Tables("PasswordListsACL").Rows
                    If dr.Item("PasswordListACLID").ToString = passwordListACLID Then dr.Item("MobileAccess") = enable.ToString
                Next
                ds.WriteXml(DataFile)
            End SyncLock
        End Sub

    End Class

End Namespace
