Namespace Cylaza.Sysatro.CAS.Domain

    ''' <summary>
    ''' Reads the users' menus from App_Data/UserMenu.xml, a DataSet XML file with one Menu row per
    ''' menu entry of a user.
    ''' </summary>
    Public Class MenuBLL

        ''' <summary>
        ''' Returns, in the file's order, the menu rows of the user in the head office for the module,
        ''' menu category (such as E, entry) and menu type (such as TM, top menu). The user name is
        ''' not part of the match.
        ''' </summary>
        Public Function GetUserMenuData(ByVal HoCode As Object, ByVal UserCode As Object, ByVal UserName As Object, ByVal ModuleCode As String, ByVal MenuCategory As String, ByVal MenuType As String) As DataTable
            Dim _dsMenu As New DataSet
            _dsMenu.ReadXml(Path.Combine(HttpRuntime.AppDomainAppPath, "App_Data", "UserMenu.xml"))
            Dim _tblMenu As DataTable = _dsMenu.Tables("Menu").Clone()
            For Each _row As DataRow In _dsMenu.Tables("Menu").Rows
                If Object.Equals(_row("HoCode"), HoCode) AndAlso Object.Equals(_row("UserCode"), UserCode) AndAlso Object.Equals(_row("Module"), ModuleCode) _
                    AndAlso Object.Equals(_row("MenuCategory"), MenuCategory) AndAlso Object.Equals(_row("MenuType"), MenuType) Then
                    _tblMenu.ImportRow(_row)
                End If
            Next
            Return _tblMenu
        End Function
    End Class
End Namespace
