' Stand-in for the outside framework's web page and controls.
Namespace UI.Web

    Public Class BasePage
        Inherits System.Web.UI.Page
    End Class

    Public Class DropDownList
        Inherits System.Web.UI.WebControls.DropDownList
    End Class

    Public Class Button
        Inherits System.Web.UI.WebControls.Button
    End Class

End Namespace
