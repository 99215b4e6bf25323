Partial Class Casualty_CAReVisit
    Inherits System.Web.UI.Page

End Class
