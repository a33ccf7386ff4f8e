Partial Public Class left_menu
    Inherits System.Web.UI.UserControl
End Class
