''' <summary>
''' Runs the precompiled page inside a hosted application domain, which Page's constructor needs.
''' </summary>
Public Class PageHost
    Inherits MarshalByRefObject

    ''' <summary>Opens the page as a user of head office HO01 and returns where it redirects.</summary>
    Public Function Open(ByVal UserCode As String) As String
        Dim _context As New HttpContext(New SimpleWorkerRequest("Radiology/RadiologyServicePage.aspx", "", New StringWriter))
        SessionStateUtility.AddHttpSessionStateToContext(_context, New HttpSessionStateContainer("test", New SessionStateItemCollection, New HttpStaticObjectsCollection, 20, True, HttpCookieMode.UseCookies, SessionStateMode.InProc, False))
        _context.Session("HoCode") = "HO01"
        _context.Session("UserCode") = UserCode
        _context.Session("UserName") = "Test user"
        _context.ApplicationInstance = New ASP.global_asax
        HttpContext.Current = _context
        Call New ASP.radiology_radiologyservicepage_aspx().ProcessRequest(_context)
        Return _context.Response.RedirectLocation
    End Function
End Class

Public Class RadiologyServicePageTests
    Private Shared ReadOnly Site As String = CreateSite()
    Private Shared ReadOnly Host As PageHost = CType(ApplicationHost.CreateApplicationHost(GetType(PageHost), "/", Site), PageHost)

    ' A site folder with the shipped menu data, and App.dll and this assembly in bin/.
    Private Shared Function CreateSite() As String
        Dim _site As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
        Directory.CreateDirectory(Path.Combine(_site, "bin"))
        Directory.CreateDirectory(Path.Combine(_site, "App_Data"))
        For Each _file As String In Directory.GetFiles(AppDomain.CurrentDomain.BaseDirectory, "*.dll")
            File.Copy(_file, Path.Combine(_site, "bin", Path.GetFileName(_file)))
        Next
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "UserMenu.xml"), Path.Combine(_site, "App_Data", "UserMenu.xml"))
        Return _site
    End Function

    ' U001's rows before its first radiology entry are of another module; U003 has no radiology menu.
    <Theory>
    <InlineData("U001", "RadiologyRequest.aspx?Module=RD")>
    <InlineData("U002", "RadiologyWorklist.aspx?Status=P&Module=RD")>
    <InlineData("U003", "RadiologyServiceHome.aspx")>
    Public Sub RedirectsToTheFirstRadiologyMenuEntry(ByVal UserCode As String, ByVal Expected As String)
        Assert.EndsWith("/" & Expected, Host.Open(UserCode))
    End Sub

    <Fact>
    Public Sub LogsAndDoesNotRedirectWhenTheMenuDataCannotBeRead()
        Dim _menuFile As String = Path.Combine(Site, "App_Data", "UserMenu.xml")
        File.Move(_menuFile, _menuFile & ".off")
        Try
            Assert.Null(Host.Open("U001"))
        Finally
            File.Move(_menuFile & ".off", _menuFile)
        End Try
        Assert.Contains("CheckPageRights", File.ReadAllText(Path.Combine(Site, "App_Data", "ErrorLog.log")))
    End Sub
End Class
