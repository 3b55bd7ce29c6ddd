#Region "ViewPicture 设计器"
Partial Class PictureViewer
    Inherits System.Windows.Forms.UserControl

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PrevRecord As System.Windows.Forms.Label
    Friend WithEvents NextRecord As System.Windows.Forms.Label
    Friend WithEvents Add As System.Windows.Forms.Label
    Friend WithEvents Delete As System.Windows.Forms.Label
    Friend WithEvents Open As System.Windows.Forms.Label
    Friend WithEvents PictureSplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents C1PictureBox1 As C1.Win.C1Input.C1PictureBox
    Friend WithEvents Clear As System.Windows.Forms.Label
    Friend WithEvents Full As System.Windows.Forms.Label
    Friend WithEvents SplitContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents Manager As System.Windows.Forms.Label
    Friend WithEvents Stretch As System.Windows.Forms.Label
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents SaveAs As System.Windows.Forms.Label

End Class
#End Region
