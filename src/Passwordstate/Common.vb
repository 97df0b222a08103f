Imports System.Web

Namespace Passwordstate
    Public Class Common
        ''' <summary>Sends a browser with no signed-in account to the sign-in, which returns it to Path.</summary>
        Public Shared Sub QuerySessionStatus(Path As String)
            If HttpContext.Current.Session("UserID") Is Nothing Then
                HttpContext.Current.Response.Redirect("/signin.aspx?ReturnUrl=" & HttpUtility.UrlEncode(Path), True)
            End If
        End Sub

        ''' <summary>The style element that gives the page's classes the site's theme colour.</summary>
        Public Shared Function ReturnCSSStyling() As String
            Dim ThemeColour As String = Query("SELECT ThemeColour FROM SystemSettings").Rows(0)("ThemeColour")
            Return "<style type=""text/css"">" &
                ".BaseColor { background-color: " & ThemeColour & "; color: #ffffff; } " &
                ".stLink { color: " & ThemeColour & "; } .stLink_Disabled { color: #a0a0a0; cursor: default; }" &
                "</style>"
        End Function
    End Class

    Public Class SecurityAdmin
        ''' <summary>True when the signed-in account holds that security administrator role.</summary>
        Public Shared Function QueryIfSecurityAdminRole(Role As String) As Boolean
            Return Query("SELECT Role FROM SecurityAdministrators WHERE UserID = @UserID AND Role = @Role",
                         "@UserID", HttpContext.Current.Session("UserID"), "@Role", Role).Rows.Count > 0
        End Function
    End Class
End Namespace
