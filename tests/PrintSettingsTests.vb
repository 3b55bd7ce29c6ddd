Imports Evvivia

Public Class PrintSettingsTests

    <Fact>
    Public Sub AutomaticAlignmentClearsTheControlsExcelAlignment()
        Dim ext As New PrintPropExtender()
        Dim box As New TextBox()
        ext.SetAlignmentInExcel(box, AlignmentEnum.Right)
        Assert.Equal(AlignmentEnum.Right, ext.GetAlignmentInExcel(box))
        ' Setting Automatic after Right must read back as Automatic, so the earlier Right is not
        ' kept for the box.
        ext.SetAlignmentInExcel(box, AlignmentEnum.Automatic)
        Assert.Equal(AlignmentEnum.Automatic, ext.GetAlignmentInExcel(box))
    End Sub
End Class
