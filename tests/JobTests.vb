''' <summary>
''' One test a job of shared/JOBS.md, through mobileaccess.aspx as the site serves it, signed in as the
''' README's users. The lists show sorted as \IT\Network (no entries), \IT\Servers and \Servers.
''' </summary>
Public Class JobTests

    ''' <summary>
    ''' Tests always open this page, and each of them signs in again, so every test starts with a
    ''' new session.
    ''' </summary>
    Const Page As String = "/mobileaccess.aspx"
    ''' <summary>
    ''' The path is relative to the test run's working directory. It points at the same data file
    ''' the running site reads, so a test that writes here changes what the site serves, and what
    ''' the next test sees.
    ''' </summary>
    Const SiteDataFile As String = "../../src/App_Data/Data.xml"

    ''' <summary>
    ''' Browser.Items gives each entry as "text | image | tooltip", with " | selected" added when
    ''' the box is checked, so the part before the first bar is the shown text.
    ''' </summary>
    Private Shared Function Texts(ByVal browser As Browser, ByVal listBox As String) As String()
        Return browser.Items(listBox).Select(Function(item) item.Split("|"c)(0).Trim).ToArray
    End Function

    ''' <summary>
    ''' Without a value this only reads one cell. With one it first writes the cell back to the
    ''' whole file and then returns the new value, so the same call sets a setting and reads it
    ''' back.
    ''' </summary>
    Private Shared Function SiteData(ByVal table As String, ByVal row As Integer, ByVal column As String, Optional ByVal value As String = Nothing) As String
        Dim ds As New DataSet
        ds.ReadXml(SiteDataFile)
        If value IsNot Nothing Then
            ds.Tables(table).Rows(row).Item(column) = value
            ds.WriteXml(SiteDataFile)
        End If
        Return ds.Tables(table).Rows(row).Item(column).ToString
    End Function

    ''' <summary>
    ''' These values come in the file's row order, not in the order the Permissions list shows its
    ''' entries.
    ''' </summary>
    Private Shared Function StoredMobileAccess() As String()
        Dim ds As New DataSet
        ds.ReadXml(SiteDataFile)
        Return ds.Tables("PasswordListsACL").Rows.Cast(Of DataRow).Select(Function(dr) dr.Item("MobileAccess").ToString).ToArray
    End Function

    Private Shared Function OpenAsAdmin() As Browser
        Dim admin As New Browser("admin")
        admin.Open(Page)
        Return admin
    End Function

    <Fact>
    Public Sub OpenAsSecurityAdministrator()
        Dim admin As Browser = OpenAsAdmin()
        ' The page is only rendered for a user who holds the role; compare
        ' RefuseUserWithoutTheRole.
        Assert.Contains("&nbsp;Mobile Access Bulk Permissions</div>", admin.Html)
        Assert.Contains("<style type=""text/css"">body {", admin.Html)
        ' On first load the True option of the enable/disable choice is expected to be checked.
        Assert.Contains("value=""True"" checked=""checked""", admin.Html)
        ' Each expected tooltip puts the list's description, a carriage return and its tree path
        ' together, as RadListBox writes it into the label's title.
        Assert.Equal({"\IT\Network | /images/bullet_key.png | Network devices" & vbCr & "(Tree Path = \IT)",
                      "\IT\Servers | /images/LookupImages/server.png | IT servers" & vbCr & "(Tree Path = \IT)",
                      "\Servers | /images/bullet_key.png | Root servers" & vbCr & "(Tree Path = \)"}, admin.Items("SourcePasswordLists"))
        Assert.Contains(">Count: 3<", admin.Html)
    End Sub

    <Fact>
    Public Sub RefuseUserWithoutTheRole()
        Dim user As New Browser("jsmith")
        user.Open(Page)
        ' The Browser follows each 302 itself, so Url ends on the error page, not on the page that
        ' was asked for.
        Assert.Equal(Browser.Site & "/error/nonsecurityadmin.aspx", user.Url)
        Assert.Contains("security administrator", user.Html)
    End Sub

    <Fact>
    Public Sub PassiveNodeCannotSave()
        ' This is set before the browser signs in because QuerySessionStatus copies PassiveNode
        ' into the session only when the session is new. Finally puts it back so that later tests
        ' don't see a passive node.
        SiteData("Settings", 0, "PassiveNode", "True")
        Try
            Dim admin As Browser = OpenAsAdmin()
            Assert.Contains("<a id=""SaveButton"" class=""aspNetDisabled stLink2_Disabled"">Save</a>", admin.Html)
            Dim stored As String = SiteData("PasswordListsACL", 0, "MobileAccess")
            ' This selects the third list (\Servers) so that the Permissions list holds entries
            ' the forged save can name.
            admin.PostBack("SourcePasswordLists=2", "__EVENTTARGET=SourcePasswordLists")
            ' A forged post of the disabled link is refused by the page's event validation.
            admin.PostBack("Permissions=0", "EnableDisableRadioButton=" & If(stored = "True", "False", "True"), "__EVENTTARGET=SaveButton")
            Assert.Equal(stored, SiteData("PasswordListsACL", 0, "MobileAccess"))
        Finally
            SiteData("Settings", 0, "PassiveNode", "False")
        End Try
    End Sub

    <Fact>
    Public Sub FilterLists()
        Dim admin As Browser = OpenAsAdmin()
        ' Naming the filter box as __EVENTTARGET makes this post count as the box's change.
        admin.PostBack("tbAvailableFilter=serv", "__EVENTTARGET=tbAvailableFilter")
        Assert.Equal({"\IT\Servers", "\Servers"}, Texts(admin, "SourcePasswordLists"))
        Assert.Contains(">Count: 2<", admin.Html)
        ' The filter is matched against the list's name alone, without its tree path. So "IT"
        ' matches nothing, even though two of the shown texts begin with \IT, while "serv" matched
        ' "Servers" case-insensitively.
        admin.PostBack("tbAvailableFilter=IT", "__EVENTTARGET=tbAvailableFilter")
        Assert.Empty(Texts(admin, "SourcePasswordLists"))
        admin.PostBack("tbAvailableFilter=nothing", "__EVENTTARGET=tbAvailableFilter")
        Assert.Empty(Texts(admin, "SourcePasswordLists"))
        Assert.Contains(">Count: 0<", admin.Html)
    End Sub

    <Fact>
    Public Sub ClearFilter()
        Dim admin As Browser = OpenAsAdmin()
        admin.PostBack("tbAvailableFilter=network", "__EVENTTARGET=tbAvailableFilter")
        ' PostBack leaves submit inputs out, so the button's name has to be posted explicitly for
        ' the server to see it was clicked.
        admin.PostBack("rbtnClear=")
        Assert.Contains("name=""tbAvailableFilter"" id=""tbAvailableFilter""", admin.Html)
        Assert.DoesNotContain("value=""network""", admin.Html)
        Assert.Equal({"\IT\Network", "\IT\Servers", "\Servers"}, Texts(admin, "SourcePasswordLists"))
    End Sub

    <Fact>
    Public Sub ShowPermissionsOfSelectedLists()
        Dim admin As Browser = OpenAsAdmin()
        ' All three values are posted under one name. LoadPostData selects every index it finds
        ' among them. \IT\Network has no entries, so all four entries come from the other two
        ' lists.
        admin.PostBack("SourcePasswordLists=0", "SourcePasswordLists=1", "SourcePasswordLists=2", "__EVENTTARGET=SourcePasswordLists")
        Assert.Equal({"\IT\Servers \ Helpdesk (View) | /images/securitygroupslocal_12x12.png | Tree Path = \IT\Servers" & vbCr & "Security Group = Helpdesk" & vbCr & "Permissions = View",
                      "\IT\Servers \ jsmith (Guest) | /images/useraccount_12x12.png | Tree Path = \IT\Servers" & vbCr & "UserID = jsmith" & vbCr & "Permissions = Guest",
                      "\Servers \ admin (Admin) | /images/useraccount_12x12.png | Tree Path = \Servers" & vbCr & "UserID = admin" & vbCr & "Permissions = Admin",
                      "\Servers \ Domain Admins (Modify) | /images/securitygroups_12x12.png | Tree Path = \Servers" & vbCr & "Security Group = Domain Admins" & vbCr & "Permissions = Modify"},
                     admin.Items("Permissions"))
        Assert.Contains(">Count: 4<", admin.Html)
        Assert.Contains("clearLoadingAnimation();", admin.Html)
        ' AutoPostBack is on, so each box's onclick calls the client handler before __doPostBack.
        Assert.Contains("OnClientSelectedIndexChanged(this);__doPostBack(", admin.Html)
        ' The posted set replaces the selection: indexes 0 and 2 are unchecked because they are
        ' absent, not because of a toggle.
        admin.PostBack("SourcePasswordLists=1", "__EVENTTARGET=SourcePasswordLists")
        Assert.Equal({"\IT\Servers \ Helpdesk (View)", "\IT\Servers \ jsmith (Guest)"}, Texts(admin, "Permissions"))
        Assert.Contains(">Count: 2<", admin.Html)
    End Sub

    <Fact>
    Public Sub SelectAllPermissions()
        Dim admin As Browser = OpenAsAdmin()
        admin.PostBack("SourcePasswordLists=1", "SourcePasswordLists=2", "__EVENTTARGET=SourcePasswordLists")
        admin.PostBack("__EVENTTARGET=SelectAllButton")
        Assert.Equal(4, admin.Items("Permissions").Count)
        Assert.All(admin.Items("Permissions"), Sub(item) Assert.EndsWith(" | selected", item))
    End Sub

    <Fact>
    Public Sub SaveMobileAccess()
        Dim admin As Browser = OpenAsAdmin()
        admin.PostBack("SourcePasswordLists=1", "SourcePasswordLists=2", "__EVENTTARGET=SourcePasswordLists")
        ' The Permissions indexes are positions in the shown, sorted list. 2 and 3 are the two
        ' \Servers entries.
        admin.PostBack("Permissions=2", "Permissions=3", "EnableDisableRadioButton=True", "__EVENTTARGET=SaveButton")
        Assert.Contains("processComplete();", admin.Html)
        Assert.Equal({"True", "True", "False", "True"}, StoredMobileAccess())
        admin.PostBack("Permissions=1", "Permissions=2", "EnableDisableRadioButton=False", "__EVENTTARGET=SaveButton")
        Assert.Equal({"False", "True", "False", "False"}, StoredMobileAccess())
        ' An empty value matches no index, so this posts with nothing selected. The save still
        ' completes and leaves every stored value as it was.
        admin.PostBack("Permissions=", "EnableDisableRadioButton=True", "__EVENTTARGET=SaveButton")
        Assert.Contains("processComplete();", admin.Html)
        Assert.Equal({"False", "True", "False", "False"}, StoredMobileAccess())
    End Sub

    <Fact>
    Public Sub CancelGoesToDefaultPage()
        Dim admin As Browser = OpenAsAdmin()
        ' Cancel answers with a redirect, which the Browser follows to the default page.
        admin.PostBack("__EVENTTARGET=CancelButton")
        Assert.Equal(Browser.Site & "/default.aspx", admin.Url)
        Assert.Contains("href=""mobileaccess.aspx""", admin.Html)
    End Sub

End Class
