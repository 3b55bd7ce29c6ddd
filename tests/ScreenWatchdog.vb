Imports System.Reflection

<Assembly: ScreenWatchdog>

''' <summary>
''' Ends a test that waits for a screen longer than Limit: a timer of the test's own thread, which ticks in
''' whatever message loop the test is waiting in, throws out of that loop with the test, the awaited screen and
''' the open windows named; after the test the windows it left open are closed.
''' </summary>
<AttributeUsage(AttributeTargets.Assembly)>
Public NotInheritable Class ScreenWatchdog
    Inherits Xunit.Sdk.BeforeAfterTestAttribute

    Private Shared ReadOnly Limit As TimeSpan = TimeSpan.FromSeconds(60)

    ''' <summary>The screen the test is waiting for, named when the wait fails.</summary>
    Friend Shared Awaited As String

    Private Shared _timer As Timer
    Private Shared _fired As Boolean

    ''' <summary>The tests' own home folder (tests/Evvivia.runsettings).</summary>
    Private Const TestsHome As String = "/tmp/evvivia-tests-home"

    ''' <summary>
    ''' Empties the tests' home as the run starts, so Mono's file dialog begins with no last folder or recent names from an earlier run.
    ''' </summary>
    Shared Sub New()
        If Environment.GetEnvironmentVariable("HOME") = TestsHome AndAlso IO.Directory.Exists(TestsHome) Then IO.Directory.Delete(TestsHome, True)
    End Sub

    Public Overrides Sub Before(ByVal methodUnderTest As MethodInfo)
        Awaited = Nothing
        _fired = False
        Dim test = methodUnderTest.DeclaringType.Name & "." & methodUnderTest.Name
        _timer = New Timer With {.Interval = CInt(Limit.TotalMilliseconds)}
        AddHandler _timer.Tick, Sub()
                                    _timer.Stop()
                                    _fired = True
                                    Dim open = String.Join(", ", Application.OpenForms.Cast(Of Form).Select(Function(f) f.GetType().Name & " """ & f.Text & """" & If(f.Visible, "", " (hidden)")))
                                    Throw New TimeoutException(String.Format("{0}: {1} did not come or answer within {2} s; open windows: {3}", test, If(Awaited, "the awaited screen"), Limit.TotalSeconds, open))
                                End Sub
        _timer.Start()
    End Sub

    Public Overrides Sub After(ByVal methodUnderTest As MethodInfo)
        _timer.Dispose()
        If Not _fired Then Return
        For Each f In Application.OpenForms.Cast(Of Form).Reverse().ToList()
            If Not TypeOf f Is MainForm Then f.Dispose()
        Next
    End Sub

End Class
