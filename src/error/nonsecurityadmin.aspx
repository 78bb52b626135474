<%@ Page Language="VB" %>
<!DOCTYPE html>
<html><head><title>Access denied</title></head>
<body>This page needs a security administrator's role.</body></html>
