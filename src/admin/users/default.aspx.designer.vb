Option Strict On
Option Explicit On

Partial Public Class admin_users_default

    '''<summary>
    '''AccountsGrid control.
    '''</summary>
    Protected WithEvents AccountsGrid As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''form1 control.
    '''</summary>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

End Class
