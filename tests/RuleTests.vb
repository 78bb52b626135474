''' <summary>
''' The data rules the jobs rest on, called directly on the test's own copy of the data file.
''' </summary>
Public Class RuleTests

    <Fact>
    Public Sub PermissionEntriesOfSeveralListsAndOfAListWithNone()
        Dim ids = PasswordList.QueryPasswordListsACL(New String() {"2", "3", "4"}).Rows.Cast(Of DataRow).Select(Function(dr) dr.Item("PasswordListACLID").ToString)
        Assert.Equal({"1", "2", "3", "4"}, ids)
        Assert.Equal(0, PasswordList.QueryPasswordListsACL(New String() {"4"}).Rows.Count)
    End Sub

End Class
