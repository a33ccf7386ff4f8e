Partial Public Class header_html
    Inherits System.Web.UI.UserControl
End Class
