Namespace Passwordstate

    Public Class Common

        ' Sends a browser with no signed-in user to the sign-in page, to come back to path.
        Public Shared Sub QuerySessionStatus(path As String)
            If AppData.SignedInUserID() Is Nothing Then
                HttpContext.Current.Response.Redirect("/logon.aspx?ReturnUrl=" + HttpUtility.UrlEncode(path), True)
            End If
        End Sub

        ' The <style> element for a page's head, from the site's styling settings.
        Public Shared Function ReturnCSSStyling() As String
            Dim settings = ConfigurationManager.AppSettings
            Return "<style type=""text/css"">body, td, input, select { font-family: " + settings("FontFamily") + "; font-size: " + settings("FontSize") + "; }</style>"
        End Function

    End Class

End Namespace
