<%@ Page Language="VB" %>
<!DOCTYPE html>
<html><head><title>Security</title></head>
<body><a href="mobileaccess.aspx">Mobile Access Bulk Permissions</a></body></html>
