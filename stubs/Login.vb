' Stand-in for the application's sign-in, which is not part of this project: it checks nothing. It takes a
' user code, hospital code and store counter from the query string or its plain form, keeps them in the
' session as the sign-in would, and opens the Cancel Pending Requisition page.
Public Class Login
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If String.IsNullOrEmpty(Request("UserCode")) Then
            Response.Write("<form method=""post"">User <input name=""UserCode"" /> Hospital <input name=""HoCode"" /> " &
                           "Store counter <input name=""StoreCounter"" /> <input type=""submit"" value=""Sign in"" /></form>")
            Return
        End If
        Session("UserCode") = Request("UserCode")
        Session("HoCode") = Request("HoCode")
        Session("StoreCounter") = Request("StoreCounter")
        Response.Redirect("~/PharmacyStore/CancelPendingRequisition.aspx")
    End Sub
End Class
