Imports Evvivia

Public Class FtpManagerTests

    ''' <summary>
    ''' FTPClient.OpenManager builds the manager for its client this way; the screen must open with
    ''' every button named, inside the window and clear of the file list and of each other.
    ''' </summary>
    <Fact>
    Public Sub TheManagerOpensWithItsButtonsLaidOutBesideTheFileList()
        Using frm As New frmFTPDialog(New FTPClient())
            frm.Show()
            Dim buttons = {frm.btnUpload, frm.btnDownload, frm.btnRename, frm.btnDelete, frm.btnMakeDir, frm.btnClose}
            For i = 0 To buttons.Length - 1
                Assert.NotEqual("", buttons(i).Text)
                Assert.True(frm.ClientRectangle.Contains(buttons(i).Bounds))
                Assert.False(buttons(i).Bounds.IntersectsWith(frm.C1FlexGrid1.Bounds))
                For j = i + 1 To buttons.Length - 1
                    Assert.False(buttons(i).Bounds.IntersectsWith(buttons(j).Bounds))
                Next
            Next
        End Using
    End Sub

End Class
