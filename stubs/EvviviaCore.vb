' Stand-in for the outside start-up hook Evvivia_core, called as Global.Evvivia_core.Startup() from
' the Shared constructors of ProjectProperty and DataTableProperty. It holds only that member. It is
' a plain hook that lets the program run and does nothing: it checks, grants, skips or weakens no
' licence, registration or other check.

''' <summary>
''' 启动挂钩：什么也不做。
''' </summary>
Public NotInheritable Class Evvivia_core

    Public Shared Sub Startup()
    End Sub

End Class
