Imports System.IO
Imports Evvivia

''' <summary>
''' The FTP manager against a local FTP server (the distribution's python3-pyftpdlib) started here.
''' </summary>
Public Class FtpJobTests

    ''' <summary>
    ''' Picks a free port by binding a listener to port 0 on loopback and reading the port the
    ''' system assigned, then releases it so the server process can bind the same number.
    ''' </summary>
    Friend Shared Function StartServer(ByVal root As String, ByRef port As Integer) As Process
        Dim l As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        l.Start()
        port = CType(l.LocalEndpoint, Net.IPEndPoint).Port
        l.Stop()
        ' pyftpdlib is run with -i and -p for address and port, -w to allow writing (needed for
        ' upload, rename, delete and make-dir) and -d for the served directory; output is
        ' redirected so it does not reach the test console.
        Dim server = Process.Start(New ProcessStartInfo("/usr/bin/python3", "-m pyftpdlib -i 127.0.0.1 -p " & port & " -w -d " & root) With {.UseShellExecute = False, .RedirectStandardError = True, .RedirectStandardOutput = True})
        ' Polls up to 50 times, 100 ms apart (about five seconds), because the process starts
        ' listening some time after Process.Start returns.
        For i = 1 To 50
            Try
                ' A successful connect shows the server is accepting; the probe connection is
                ' disposed at once.
                Using c As New Net.Sockets.TcpClient("127.0.0.1", port)
                    Return server
                End Using
            Catch ex As Net.Sockets.SocketException
                Threading.Thread.Sleep(100)
            End Try
        Next
        ' The process is returned even when no connect succeeded, so the caller still owns it and
        ' must kill it.
        Return server
    End Function

    ''' <summary>Gives the file dialog that click opens the path and accepts it.</summary>
    Friend Shared Sub PickFile(ByVal path As String, ByVal click As Action)
        ' The topmost open form before the click; the dialog is recognised as a different visible
        ' form opened above it.
        Dim owner = Application.OpenForms(Application.OpenForms.Count - 1)
        ScreenWatchdog.Awaited = "the file dialog for " & path
        Using timer As New Timer With {.Interval = 100}
            ' Ticks are delivered on the UI thread inside the dialog's own message loop, so the
            ' timer must be started before click and can answer while click is still running.
            AddHandler timer.Tick, Sub()
                                       Dim box = Application.OpenForms(Application.OpenForms.Count - 1)
                                       If box Is owner OrElse Not box.Visible Then Return
                                       timer.Stop()
                                       ' The file name box is taken to be the combo box with
                                       ' DropDown style; First throws if the dialog has none.
                                       ProjectJobTests.AllControls(box).OfType(Of ComboBox).First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                       CType(box.AcceptButton, Button).PerformClick()
                                   End Sub
            timer.Start()
            click()
        End Using
    End Sub

    Private Shared Sub SelectRow(ByVal grid As DataGridView, ByVal name As String)
        ' First throws when no row's first cell holds the name; the row is made current so the
        ' buttons pressed next act on it.
        Dim row = grid.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells(0).Value) = name)
        grid.CurrentCell = row.Cells(0)
    End Sub

    Private Shared Function Names(ByVal grid As DataGridView) As String()
        ' Skips the grid's new-row placeholder and sorts, so the assertions don't depend on the
        ' order in which the server lists entries.
        Return grid.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).OrderBy(Function(n) n).ToArray
    End Function

    <Fact>
    Public Sub FilesAreUploadedListedRenamedDownloadedAndDeletedAgainstALocalServer()
        ' root is the directory the FTP server serves; local holds the client-side files, each a
        ' fresh directory.
        Dim root = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Dim local = Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))).FullName
        Dim port As Integer
        Dim server = StartServer(root, port)
        Try
            File.WriteAllText(IO.Path.Combine(local, "a.txt"), "订单")
            ' Host carries the port as host:port; all five permissions are switched on so every
            ' button is usable.
            Dim client As New FTPClient With {.Host = "127.0.0.1:" & port, .UploadEnabled = True, .DownloadEnabled = True, .RenameEnabled = True, .DeleteEnabled = True, .MakerDirEnabled = True}
            ProjectJobTests.WithDialog(Of frmFTPDialog)(
                Sub() client.OpenManager(),
                Sub(f)
                    PickFile(IO.Path.Combine(local, "a.txt"), Sub() f.btnUpload.PerformClick())
                    ' Make-dir asks for a name, and Answer supplies "docs" to that prompt.
                    ProjectJobTests.Answer("docs", Sub() f.btnMakeDir.PerformClick())
                    Assert.Equal({"a.txt", "docs"}, Names(f.C1FlexGrid1))
                    SelectRow(f.C1FlexGrid1, "a.txt")
                    ProjectJobTests.Answer("b.txt", Sub() f.btnRename.PerformClick())
                    Assert.Equal({"b.txt", "docs"}, Names(f.C1FlexGrid1))
                    SelectRow(f.C1FlexGrid1, "b.txt")
                    ' Downloads the renamed b.txt into a new local file c.txt; the non-ASCII
                    ' content checks that the bytes come back unchanged.
                    PickFile(IO.Path.Combine(local, "c.txt"), Sub() f.btnDownload.PerformClick())
                    Assert.Equal("订单", File.ReadAllText(IO.Path.Combine(local, "c.txt")))
                    SelectRow(f.C1FlexGrid1, "b.txt")
                    f.btnDelete.PerformClick()
                    Assert.Equal({"docs"}, Names(f.C1FlexGrid1))
                    f.btnClose.PerformClick()
                End Sub)
            ' After the upload, rename and delete, only docs remains in the served directory.
            Assert.Equal({"docs"}, Directory.GetFileSystemEntries(root).Select(Function(p) IO.Path.GetFileName(p)))

            ' Written straight into the served directory, so the selector must list a file the
            ' client never uploaded.
            File.WriteAllText(IO.Path.Combine(root, "x.txt"), "")
            Dim picked As String = Nothing
            ProjectJobTests.WithDialog(Of frmFTPSelectFile)(
                Sub() picked = client.SelectFile(),
                Sub(f)
                    SelectRow(f.C1FlexGrid1, "docs")
                    f.btnOK.PerformClick()
                    ' OK on a folder leaves the selector open; only a file closes it and becomes
                    ' the return value, as a bare name.
                    Assert.True(f.Visible)
                    SelectRow(f.C1FlexGrid1, "x.txt")
                    f.btnOK.PerformClick()
                End Sub)
            Assert.Equal("x.txt", picked)

            Dim viewer As New FTPClient With {.Host = client.Host, .DownloadEnabled = True}
            ProjectJobTests.WithDialog(Of frmFTPDialog)(
                Sub() viewer.OpenManager(),
                Sub(f)
                    ' The viewer has only DownloadEnabled set, and each button's Enabled follows
                    ' its flag.
                    Assert.Equal({False, True, False, False, False}, {f.btnUpload.Enabled, f.btnDownload.Enabled, f.btnRename.Enabled, f.btnDelete.Enabled, f.btnMakeDir.Enabled})
                    f.btnClose.PerformClick()
                End Sub)
        Finally
            ' The server is killed and awaited before the directories are removed, since it is
            ' still serving root.
            server.Kill()
            server.WaitForExit()
            Directory.Delete(root, True)
            Directory.Delete(local, True)
        End Try
    End Sub

End Class
