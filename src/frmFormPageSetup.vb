Option Compare Text
Imports System.Drawing.Printing
''' <summary>
''' Option Compare Text makes String comparisons in this class ignore case.
''' </summary>
Public Class frmFormPageSetup

    ''' <summary>
    ''' Edits a PrintPageProperty's printer, paper size, paper source, margins and orientation,
    ''' showing sizes in millimetres. The caller must set PrintPageProperty before the form loads,
    ''' because Load reads it at once. Load copies its values into the controls. Choosing a printer
    ''' refills both paper lists, and choosing a paper fills the size boxes. OK checks every number
    ''' and writes margins, orientation, paper and source back into the same object.
    ''' </summary>
    Private _Property As PrintPageProperty

    ''' <summary>
    ''' PS is separate from the page settings kept in _Property.
    ''' </summary>
    Private PS As System.Drawing.Printing.PrinterSettings

    ''' <summary>
    ''' 设置的打印页
    ''' </summary>
    ''' <summary>
    ''' 打开时显示打印页的打印机、纸张、边距 (毫米) 和方向
    ''' </summary>
    Private Sub frmFormPageSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        PS = _Property.PrinterSettings
        For Each name As String In PrinterSettings.InstalledPrinters
            cmbPrinters.Items.Add(name)
        Next
        cmbPrinters.Text = PS.PrinterName
        FillPapers()
        Dim m As Margins = _Property.Margins
        txtLeftMargin.Text = ToMillimeter(m.Left)
        txtRightMargin.Text = ToMillimeter(m.Right)
        txtTopMargin.Text = ToMillimeter(m.Top)
        txtBottomMargin.Text = ToMillimeter(m.Bottom)
        rdoLandScape.Checked = _Property.Landscape
        ' Both radio buttons are set so that exactly one of them reflects the stored orientation.
        RadioButton1.Checked = Not _Property.Landscape
        txtPaperWidth.Text = ToMillimeter(_Property.PaperSize.Width)
        txtPaperHeight.Text = ToMillimeter(_Property.PaperSize.Height)
        ' The stored paper is matched by name; selecting it also refills the size boxes from that
        ' paper.
        For Each size As PaperSize In cmbPaperSize.Items
            If size.PaperName = _Property.PaperSize.PaperName Then cmbPaperSize.SelectedItem = size
        Next
    End Sub

    ''' <summary>
    ''' 打印机的纸张和纸张来源
    ''' </summary>
    Private Sub FillPapers()
        cmbPaperSize.Items.Clear()
        cmbPaperSource.Items.Clear()
        cmbPaperSize.DisplayMember = "PaperName"
        cmbPaperSource.DisplayMember = "SourceName"
        ' For a printer that is not valid, both lists stay empty, and OK then builds a custom size
        ' from the boxes.
        If Not PS.IsValid Then Return
        For Each size As PaperSize In PS.PaperSizes
            cmbPaperSize.Items.Add(size)
        Next
        For Each source As PaperSource In PS.PaperSources
            cmbPaperSource.Items.Add(source)
            ' The stored source is matched by name, since the source objects come fresh from the
            ' printer.
            If _Property.PaperSource IsNot Nothing AndAlso source.SourceName = _Property.PaperSource.SourceName Then cmbPaperSource.SelectedItem = source
        Next
    End Sub

    ''' <summary>
    ''' Converts hundredths of an inch to whole millimetres, for example 100 × 0.254 = 25.4, which
    ''' gives "25".
    ''' </summary>
    Private Shared Function ToMillimeter(ByVal hundredths As Integer) As String
        Return CStr(Math.Round(hundredths * 0.254))
    End Function

    Private Shared Function FromMillimeter(ByVal text As String) As Integer
        ' Converts millimetres to hundredths of an inch, for example "25" / 0.254 = 98.4, which
        ' gives 98. The callers check the text with IsNumeric first, so CDbl gets a number.
        Return CInt(Math.Round(CDbl(text) / 0.254))
    End Function

    Private Sub cmbPrinters_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPrinters.SelectedIndexChanged
        PS.PrinterName = cmbPrinters.Text
        FillPapers()
    End Sub

    Private Sub cmbPaperSize_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbPaperSize.SelectedIndexChanged
        Dim size As PaperSize = TryCast(cmbPaperSize.SelectedItem, PaperSize)
        If size Is Nothing Then Return
        txtPaperWidth.Text = ToMillimeter(size.Width)
        txtPaperHeight.Text = ToMillimeter(size.Height)
    End Sub

    ''' <summary>
    ''' 确定: 边距和纸张大小必须是数字; 设置写入打印页
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOK.Click
        ' The first non-numeric box gets focus, and the dialog stays open.
        For Each box As TextBox In New TextBox() {txtLeftMargin, txtRightMargin, txtTopMargin, txtBottomMargin, txtPaperWidth, txtPaperHeight}
            If Not IsNumeric(box.Text) Then
                MessageBox.Show(Me, "只能是数字", Me.Text)
                box.Focus()
                Return
            End If
        Next
        _Property.Margins = New Margins(FromMillimeter(txtLeftMargin.Text), FromMillimeter(txtRightMargin.Text), FromMillimeter(txtTopMargin.Text), FromMillimeter(txtBottomMargin.Text))
        _Property.Landscape = rdoLandScape.Checked
        Dim size As PaperSize = TryCast(cmbPaperSize.SelectedItem, PaperSize)
        ' Paper edited away from the listed size becomes a custom one. A4 at 827 × 1169 shows as
        ' 210 × 297 and is kept, but typing a width of 200 gives Custom at 787 wide.
        If size Is Nothing OrElse ToMillimeter(size.Width) <> txtPaperWidth.Text OrElse ToMillimeter(size.Height) <> txtPaperHeight.Text Then
            size = New PaperSize("Custom", FromMillimeter(txtPaperWidth.Text), FromMillimeter(txtPaperHeight.Text))
        End If
        _Property.PaperSize = size
        ' Without a selected source, the stored source is left as it was.
        If cmbPaperSource.SelectedItem IsNot Nothing Then _Property.PaperSource = CType(cmbPaperSource.SelectedItem, PaperSource)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Friend Property PrintPageProperty() As PrintPageProperty
        Get
            Return _Property
        End Get
        Set(ByVal value As PrintPageProperty)
            _Property = value
        End Set
    End Property

End Class
