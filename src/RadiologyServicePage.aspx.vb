' Acts as a redirect-only entry to the radiology module. On each load it asks MenuBLL for the
' user's menu rows, using session identity and fixed codes. It then sends the browser to the first
' row's URL with a Module parameter appended, or to RadiologyServiceHome.aspx when no rows return.
' Any exception is only logged.
Imports System.Reflection
Imports Cylaza.Sysatro.CAS.Domain

Partial Class Radiology_RadiologyServicePage
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Dim _genfun As New GenFunction

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CheckPageRights()
    End Sub

    Private Sub CheckPageRights()
        Try
            Dim _objMenuBL As MenuBLL = New MenuBLL
            Dim _tblMenu As DataTable = New DataTable
            Dim _MenuUrl As String = ""
            _tblMenu = _objMenuBL.GetUserMenuData(Session("HoCode"), Session("UserCode"), Session("UserName"), "RD", "E", "TM")
            If (_tblMenu.Rows.Count > 0) Then
                _MenuUrl = _tblMenu.Rows(0).Item("MenuUrl")
                ' Picks the separator by whether a query string already exists, e.g.
                ' "Orders.aspx?a=1" gains "&", while "Orders.aspx" gains "?".
                If _tblMenu.Rows(0)("MenuUrl").ToString.IndexOf("?") > -1 Then
                    _MenuUrl = _tblMenu.Rows(0).Item("MenuUrl") & "&"
                Else
                    _MenuUrl = _tblMenu.Rows(0).Item("MenuUrl") & "?"
                End If
                _MenuUrl = _MenuUrl + "Module=" & _tblMenu.Rows(0).Item("Module")
                ' Passing False avoids aborting the thread; CompleteRequest below then skips the
                ' remaining pipeline instead.
                Response.Redirect(_MenuUrl, False)
            Else
                Response.Redirect("RadiologyServiceHome.aspx", False)
            End If
            Context.ApplicationInstance.CompleteRequest()
        Catch ex As Exception
            _genfun.AddToLogFile("Method : " & MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " + System.Web.HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub
End Class
