Partial Class _Default
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' The Load handler has an empty body, so the page class does nothing when it loads.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
    End Sub
End Class
