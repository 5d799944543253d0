' Stand-in for the back office's sign-in, which is not part of this code: it sets the
' Session values that the sign-in sets (StaffID from ?StaffID=) and goes on to the page.
Public Class SignInStub
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Session("StaffID") = CInt(Request.QueryString("StaffID"))
        Session("LinkOtherSystemFeature") = True
        Response.Redirect("LinkOtherSystemFeature.aspx")
    End Sub
End Class
