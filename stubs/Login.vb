' Stand-in for the sign-in service of the larger program, which is not part of this code. It
' serves ~/Login.aspx: a form that takes a user code, looks the user up in the users table and
' fills the session the list page reads (HoCode, UserCode, UserName, StoreCounter), then goes
' to the list. No password: it only lets the page run.
Imports System.Data
Imports System.Web
Imports System.Web.SessionState
Imports Cylaza.Mediware.CAS.SqlDataLayer

Public Class LoginStandIn
    Implements IHttpHandler, IRequiresSessionState

    Public ReadOnly Property IsReusable As Boolean Implements IHttpHandler.IsReusable
        Get
            Return True
        End Get
    End Property

    Public Sub ProcessRequest(ByVal context As HttpContext) Implements IHttpHandler.ProcessRequest
        Dim message As String = ""
        Dim userCode As String = Trim(context.Request.Form("UserCode"))
        If context.Request.HttpMethod = "POST" Then
            Dim dt As DataTable = SqlHelper.GetDataTable("SELECT mh_code, usc_code, usc_name, sc_code FROM users WHERE usc_code = @p0", userCode)
            If dt.Rows.Count > 0 Then
                context.Session("HoCode") = dt.Rows(0)("mh_code")
                context.Session("UserCode") = dt.Rows(0)("usc_code")
                context.Session("UserName") = dt.Rows(0)("usc_name")
                context.Session("StoreCounter") = dt.Rows(0)("sc_code")
                context.Response.Redirect("~/PharmacyStore/PurchaseOrderList.aspx", False)
                Return
            End If
            message = "Unknown user code: " & HttpUtility.HtmlEncode(userCode)
        End If
        context.Response.ContentType = "text/html"
        context.Response.Write("<!DOCTYPE html><html><head><title>Sign in</title></head><body>" &
            "<form method=""post"" action=""Login.aspx""><h3>Sign in (stand-in)</h3>" &
            "<p id=""message"" style=""color: #b00;"">" & message & "</p>" &
            "<label>User code <input type=""text"" name=""UserCode"" autofocus=""autofocus"" /></label> " &
            "<input type=""submit"" value=""Sign in"" /></form></body></html>")
    End Sub
End Class
