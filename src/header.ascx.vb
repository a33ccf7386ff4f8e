Partial Public Class header
    Inherits System.Web.UI.UserControl
End Class
