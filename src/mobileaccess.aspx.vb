' Lets a security admin choose password lists, see each chosen list's access entries, and switch a
' setting on or off for selected entries. Page_Load checks the session and role, then fills
' SourcePasswordLists; the filter box and the clear button refill it through
' Populate_PasswordLists. Selecting lists rebuilds Permissions from their ACL rows.
' SaveButton_Click applies the radio choice to each selected entry. The session values
' MobileAccessPermissionsDefault and PassiveNode shape the initial form.
Imports System.Web.UI.WebControls
Imports System.Web
Imports System.Web.UI
Imports System.Data
Imports System.Web.UI.ScriptManager
Imports System.IO
Imports System.Security.Cryptography.X509Certificates
Imports Telerik.Web.UI
Imports Passwordstate

Partial Class admin_passwords_mobileaccess
    Inherits System.Web.UI.Page


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Setup runs only on the first request, so the filter text and selections made later
        ' survive postbacks.
        If Page.IsPostBack = False Then

            QuerySessionStatus(Page.Request.Url.AbsolutePath)
            litHead.Text = System.Environment.NewLine & ReturnCSSStyling()

            ' Check to see if current user has access to this page
            If QueryIfSecurityAdminRole("PS Password Lists") = False Then
                ' The True argument ends the response, so nothing below runs for a user without
                ' the role.
                Response.Redirect("/error/nonsecurityadmin.aspx", True)
            End If

            Populate_PasswordLists("")
            ' The preset value must be text that CBool accepts in SaveButton_Click, such as "True"
            ' or "False".
            EnableDisableRadioButton.SelectedValue = Session("MobileAccessPermissionsDefault")

            ' On a passive node, Save loses its client handler and is disabled, so no changes can
            ' be posted from here.
            If Session("PassiveNode") = True Then
                SaveButton.OnClientClick = Nothing
                SaveButton.CssClass = "stLink2_Disabled"
                SaveButton.Enabled = False
            End If

        End If

    End Sub


    Sub Populate_PasswordLists(ByVal AvailableFilter As String)

        ' The list is cleared first so a rerun with a new filter does not add duplicates.
        SourcePasswordLists.Items.Clear()

        Dim dt As DataTable = PasswordList.QueryPasswordListsForBulkMove(AvailableFilter)

        Dim i As Integer = 0
        Dim ri As RadListBoxItem

        For Each dr As DataRow In dt.Rows
            ' Only rows whose Folder text is "False" are kept, so folders never appear as choices.
            If dr.Item("Folder").ToString = "False" Then

                ri = New RadListBoxItem
                ' A root path adds no extra separator: TreePath "\" with list "Web" gives "\Web",
                ' while "\Prod" gives "\Prod\Web".
                If dr.Item("TreePath").ToString = "\" Then
                    ri.Text = dr.Item("TreePath").ToString & dr.Item("PasswordList")
                Else
                    ri.Text = dr.Item("TreePath").ToString & "\" & dr.Item("PasswordList")
                End If

                ri.Value = dr.Item("PasswordListID")
                ri.ToolTip = dr.Item("Description") & vbCr & "(Tree Path = " & dr.Item("TreePath").ToString & ")"
                ri.Attributes.Add("PasswordList", dr.Item("PasswordList"))
                ri.Attributes.Add("TreePath", dr.Item("TreePath").ToString)

                ' An empty image name falls back to the default key bullet.
                If dr.Item("ImageFileName").ToString = "" Then
                    ri.ImageUrl = "~/images/bullet_key.png"
                Else
                    ri.ImageUrl = "/images/LookupImages/" + dr.Item("ImageFileName").ToString
                End If

                SourcePasswordLists.Items.Insert(i, ri)
                i = i + 1

            End If
        Next

        SourcePasswordLists.DataBind()
        ' Sorting reorders items by text, so the insert order above does not decide what is shown.
        SourcePasswordLists.SortItems()

        SourcePasswordListsCount.Text = "Count: " & SourcePasswordLists.Items.Count.ToString

    End Sub


    Protected Sub CancelButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelButton.Click
        Response.Redirect("default.aspx")
    End Sub


    Protected Sub SelectAllButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllButton.Click

        ' Every access entry is marked, so a following Save applies to all of them.
        For Each ri As Telerik.Web.UI.RadListBoxItem In Permissions.Items
            ri.Selected = True
        Next

    End Sub


    Protected Sub SaveButton_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveButton.Click

        Dim script As String

        ' Item values are PasswordListACLID values, so the setting is applied per access entry,
        ' not per list. With nothing selected the loop does nothing, but processComplete still
        ' runs.
        For Each ri As Telerik.Web.UI.RadListBoxItem In Permissions.SelectedItems
            PasswordList.EnableDisableMobileAccess(ri.Value, CBool(EnableDisableRadioButton.SelectedValue))
        Next

        script = "processComplete();"
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "RunJavascript", script, True)

    End Sub


    Protected Sub tbAvailableFilter_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbAvailableFilter.TextChanged
        Populate_PasswordLists(tbAvailableFilter.Text)
    End Sub


    Protected Sub rbtnClear_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbtnClear.Click
        tbAvailableFilter.Text = ""
        Populate_PasswordLists("")
    End Sub


    Protected Sub SourcePasswordLists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles SourcePasswordLists.SelectedIndexChanged

        Dim dt As DataTable
        Dim permissionCode As String = ""
        Dim script As String
        Dim accessPermissions As String = ""

        ' Permissions is rebuilt on each selection change, so earlier selections in it are
        ' dropped.
        Permissions.Items.Clear()

        For Each ri As RadListBoxItem In SourcePasswordLists.SelectedItems

            ' One query runs per selected list, each passing a single-element array.
            dt = PasswordList.QueryPasswordListsACL(New String() {ri.Value})

            For Each dr As DataRow In dt.Rows

                permissionCode = dr.Item("Permissions").ToString
                ' accessPermissions lives outside the loop, so an unmatched code keeps the
                ' previous row's label, or stays empty on the first row.
                Select Case permissionCode
                    Case "G"
                        accessPermissions = "Guest"
                    Case "V"
                        accessPermissions = "View"
                    Case "M"
                        accessPermissions = "Modify"
                    Case "A"
                        accessPermissions = "Admin"
                End Select

                ' Example text: "\Prod\Web \ Admins (Modify)". The value is the ACL id that
                ' SaveButton_Click passes on.
                Dim rli As New RadListBoxItem(ri.Text & " \ " & dr.Item("UserSecurityGroup").ToString & " (" & accessPermissions & ")", dr.Item("PasswordListACLID").ToString)
                rli.Attributes.Add("PasswordListACLID", dr.Item("PasswordListACLID"))

                ' A non-empty UserID marks a user entry. Otherwise, ADSecurityGroup "True" picks
                ' the directory-group icon and anything else picks the local-group icon.
                If dr.Item("UserID").ToString <> "" Then
                    rli.ImageUrl = "~/images/useraccount_12x12.png"
                    rli.ToolTip = "Tree Path = " & ri.Text & vbCr & "UserID = " & dr.Item("UserID").ToString & vbCr & "Permissions = " & accessPermissions
                ElseIf dr.Item("ADSecurityGroup").ToString = "True" Then
                    rli.ImageUrl = "~/images/securitygroups_12x12.png"
                    rli.ToolTip = "Tree Path = " & ri.Text & vbCr & "Security Group = " & dr.Item("UserSecurityGroup").ToString & vbCr & "Permissions = " & accessPermissions
                Else
                    rli.ImageUrl = "~/images/securitygroupslocal_12x12.png"
                    rli.ToolTip = "Tree Path = " & ri.Text & vbCr & "Security Group = " & dr.Item("UserSecurityGroup").ToString & vbCr & "Permissions = " & accessPermissions
                End If

                Permissions.Items.Add(rli)
            Next
            Permissions.DataBind()
            Permissions.SortItems()
        Next

        ' The count covers entries from all selected lists together.
        PermissionsCount.Text = "Count: " & Permissions.Items.Count.ToString

        ' The startup script runs after the postback returns, clearing the client-side loading
        ' animation.
        script = "clearLoadingAnimation();"
        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "RunJavascript", script, True)


    End Sub

End Class
