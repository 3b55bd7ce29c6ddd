Imports C1.Win.C1Command
Imports System.Windows.Forms

Friend Class FormFunctions

#Region "Tab 顺序"
    ''' <summary>
    ''' 开始设置容器中控件的 Tab 顺序: 每个控件宿主的左上角显示它的 Tab 序号
    ''' </summary>
    Public Shared Sub StartSetTabOrder(ByVal container As Control, ByVal controls As Control.ControlCollection)
        ' max starts at -1, so if the collection holds no ControlHolder, MaxTabOrder ends at -1.
        ' With holders whose numbered controls have tab indexes 0, 3 and 1, it ends at 3.
        Dim max As Integer = -1
        For Each c As Control In controls
            Dim holder As ControlHolder = TryCast(c, ControlHolder)
            If holder IsNot Nothing Then
                ' The number shown is the hosted child's TabIndex when the holder wraps a child,
                ' otherwise the holder's own TabIndex.
                Dim ctl As Control = If(holder.ChildControl, holder)
                ' A box left from an earlier call is reused. StopSetTabOrder sets this field back
                ' to Nothing, so after a stop a new box is made here.
                If holder.TabIndexBox Is Nothing Then
                    holder.TabIndexBox = New TabIndexBox
                End If
                holder.TabIndexBox.Text = ctl.TabIndex.ToString
                holder.Controls.Add(holder.TabIndexBox)
                ' Brought to the front so the number is drawn above the hosted child and not
                ' hidden under it.
                holder.TabIndexBox.BringToFront()
                max = Math.Max(max, ctl.TabIndex)
            End If
        Next
        ' The cast throws InvalidCastException if the container does not implement
        ' InterfaceTabindexHandler. The handler gets its counter reset to 0 and the highest index
        ' found.
        Dim handler As InterfaceTabindexHandler = CType(container, InterfaceTabindexHandler)
        handler.CurrentTabOrder = 0
        handler.MaxTabOrder = max
    End Sub

    ''' <summary>
    ''' 停止设置 Tab 顺序: 去掉控件宿主上的 Tab 序号
    ''' </summary>
    Public Shared Sub StopSetTabOrder(ByVal controls As Control.ControlCollection)
        For Each c As Control In controls
            Dim holder As ControlHolder = TryCast(c, ControlHolder)
            ' Holders that were never numbered, or were already cleared, are skipped, so a second
            ' call in a row does nothing.
            If holder IsNot Nothing AndAlso holder.TabIndexBox IsNot Nothing Then
                holder.Controls.Remove(holder.TabIndexBox)
                ' Disposed and then set to Nothing, so the next StartSetTabOrder builds a fresh
                ' box instead of reusing this one.
                holder.TabIndexBox.Dispose()
                holder.TabIndexBox = Nothing
            End If
        Next
    End Sub
#End Region

#Region "控件"
    ''' <summary>
    ''' 多页控件或导航栏的页: 每行 "名称|标题", 停靠页有图标时其后是 Tab 和图标文件
    ''' </summary>
    Public Shared Function PagesText(ByVal tab As TabControl) As String
        ' The output is the format SetPages reads back, with pages joined by LF. For example, Name
        ' "Page1", Text "页面1" and ImageFile "a.png" give "Page1|页面1", a Tab, then "a.png". VB's <>
        ' treats a Nothing ImageFile like "", so such a page gets no Tab.
        Return String.Join(vbLf, tab.TabPages.Cast(Of TabPage).Select(Function(p) p.Name & "|" & p.Text & If(TypeOf p Is CustomDockingTabPage AndAlso CType(p, CustomDockingTabPage).ImageFile <> "", vbTab & CType(p, CustomDockingTabPage).ImageFile, "")))
    End Function

    ''' <summary>
    ''' 按文字重建多页控件或导航栏的页: 已有的页按次序改名, 多的删去, 少的补上
    ''' </summary>
    Public Shared Sub SetPages(ByVal tab As TabControl, ByVal text As String)
        ' Nothing counts as empty text, so every page is removed below. Empty entries are dropped,
        ' so blank lines make no pages.
        Dim lines As String() = If(text, "").Split(New Char() {Chr(10)}, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To lines.Length - 1
            ' Missing pages are appended at the end: a nav bar gets a CustomNavBarPanel, and any
            ' other control gets a CustomDockingTabPage.
            If tab.TabPages.Count <= i Then tab.TabPages.Add(If(TypeOf tab Is C1NavBar, CType(New CustomNavBarPanel, TabPage), New CustomDockingTabPage))
            ' The limit of 2 means only the first Tab separates the image file. Any later Tabs
            ' stay inside the file part.
            Dim image As String() = lines(i).Split(New Char() {ControlChars.Tab}, 2)
            Dim parts As String() = image(0).Split(New Char() {"|"c}, 2)
            tab.TabPages(i).Name = parts(0)
            ' Text is the last part. So "A|B|C" gives Name "A" and Text "B|C", and a line "A" with
            ' no bar gives Name and Text both "A".
            tab.TabPages(i).Text = parts(parts.Length - 1)
            ' Without a Tab the image file is set to Nothing, so a page that had an image loses it
            ' when its line has none.
            If TypeOf tab.TabPages(i) Is CustomDockingTabPage Then CType(tab.TabPages(i), CustomDockingTabPage).ImageFile = If(image.Length > 1, image(1), Nothing)
        Next
        ' Extra pages are removed from the end, so pages are matched to lines by position and only
        ' the tail is dropped.
        Do While tab.TabPages.Count > lines.Length
            tab.TabPages.RemoveAt(tab.TabPages.Count - 1)
        Loop
    End Sub

    ''' <summary>
    ''' 设计器可以插入的控件类型
    ''' </summary>
    Public Shared ReadOnly ControlTypes As ControlTypeEnum() = {ControlTypeEnum.Label, ControlTypeEnum.TextBox, ControlTypeEnum.Button, ControlTypeEnum.CheckBox, ControlTypeEnum.RadioButton, ControlTypeEnum.ComboBox, ControlTypeEnum.NumericComboBox, ControlTypeEnum.TopicBar, ControlTypeEnum.DateTimePicker, ControlTypeEnum.ListBox, ControlTypeEnum.CheckedListBox, ControlTypeEnum.GroupBox, ControlTypeEnum.Panel, ControlTypeEnum.SplitContainer, ControlTypeEnum.PictureBox, ControlTypeEnum.TabControl, ControlTypeEnum.TreeView, ControlTypeEnum.ProgressBar, ControlTypeEnum.Chart, ControlTypeEnum.PictureViewer, ControlTypeEnum.FileManager, ControlTypeEnum.ColorLabel, ControlTypeEnum.CheckedComboBox, ControlTypeEnum.NavBar, ControlTypeEnum.WebBrowser, ControlTypeEnum.Painter, ControlTypeEnum.Line, ControlTypeEnum.BarCode, ControlTypeEnum.DropDownBox, ControlTypeEnum.Calendar, ControlTypeEnum.TrackBar, ControlTypeEnum.RecordGrid, ControlTypeEnum.TimeSpanBox, ControlTypeEnum.Table}

    ''' <summary>
    ''' 新建一种设计的控件
    ''' </summary>
    Public Shared Function CreateControl(ByVal type As ControlTypeEnum) As Control
        ' Each case returns a new control with the starting size and setup the designer gives it.
        ' TextBox and TimeSpanBox both get a CustomTextBox and differ only in the sheet
        ' CreateSheet returns for them.
        Select Case type
            Case ControlTypeEnum.Label : Return New Label With {.AutoSize = False, .Size = New Size(80, 21)}
            Case ControlTypeEnum.TextBox, ControlTypeEnum.TimeSpanBox : Return New CustomTextBox
            Case ControlTypeEnum.Button : Return New Button
            Case ControlTypeEnum.CheckBox : Return New CustomCheckBox
            Case ControlTypeEnum.RadioButton : Return New CustomRadioButton
            Case ControlTypeEnum.ComboBox : Return New CustomComboBox
            Case ControlTypeEnum.NumericComboBox : Return New CustomNumericComboBox
            Case ControlTypeEnum.TopicBar : Return New C1TopicBar With {.Size = New Size(150, 200)}
            Case ControlTypeEnum.DateTimePicker : Return New CustomDateTimePicker
            Case ControlTypeEnum.ListBox : Return New CustomListBox
            Case ControlTypeEnum.CheckedListBox : Return New CheckedListBox
            Case ControlTypeEnum.GroupBox : Return New CustomGroupBox With {.Size = New Size(200, 100)}
            Case ControlTypeEnum.Panel : Return New CustomPanel With {.Size = New Size(200, 100), .BorderStyle = BorderStyle.FixedSingle}
            Case ControlTypeEnum.SplitContainer : Return New CustomSplitContainer With {.Size = New Size(200, 100), .BorderStyle = BorderStyle.FixedSingle}
            Case ControlTypeEnum.PictureBox : Return New CustomPictureBox
            Case ControlTypeEnum.TabControl
                ' A new docking tab starts with one page, "Page1". It is the same page type
                ' SetPages appends for a non-nav-bar control.
                Dim tab As New C1DockingTab With {.Size = New Size(200, 100)}
                tab.TabPages.Add(New CustomDockingTabPage With {.Name = "Page1", .Text = "页面1"})
                Return tab
            Case ControlTypeEnum.TreeView : Return New TreeView
            Case ControlTypeEnum.ProgressBar : Return New CustomProgressBar
            Case ControlTypeEnum.PictureViewer : Return New PictureViewer
            Case ControlTypeEnum.FileManager : Return New FileManager
            Case ControlTypeEnum.ColorLabel : Return New CustomColorLabel
            Case ControlTypeEnum.CheckedComboBox : Return New CustomCheckedComboBox
            Case ControlTypeEnum.NavBar
                ' A new nav bar likewise starts with one panel, "Panel1", of the type SetPages
                ' appends for nav bars.
                Dim bar As New C1NavBar With {.Size = New Size(150, 200)}
                bar.Panels.Add(New CustomNavBarPanel With {.Name = "Panel1", .Text = "面板1"})
                Return bar
            Case ControlTypeEnum.WebBrowser : Return New CustomWebBrowser
            Case ControlTypeEnum.Painter : Return New CustomPainter
            Case ControlTypeEnum.Line : Return New LineControl
            Case ControlTypeEnum.BarCode : Return New CustomBarCode
            Case ControlTypeEnum.DropDownBox : Return New CustomDropDownBox
            Case ControlTypeEnum.Calendar : Return New MonthCalendar
            Case ControlTypeEnum.TrackBar : Return New CustomTrackBar
            Case ControlTypeEnum.Chart : Return New CustomChart With {.Size = New Size(200, 150)}
            Case ControlTypeEnum.RecordGrid : Return New CustomRecordGrid With {.Size = New Size(200, 150)}
            Case ControlTypeEnum.Table : Return New CustomTable With {.Size = New Size(200, 150), .BorderStyle = BorderStyle.FixedSingle}
        End Select
        ' Reached only by a type that has no case above. The exception message is the enum
        ' member's name.
        Throw New ArgumentException(type.ToString)
    End Function

    ''' <summary>
    ''' 一种控件的属性表
    ''' </summary>
    Public Shared Function CreateSheet(ByVal type As ControlTypeEnum) As PropertyBase
        ' TopicBar and Chart have no case here. They, and any other unlisted type, fall through to
        ' the plain ControlPropertyBase below instead of throwing the way CreateControl does.
        Select Case type
            Case ControlTypeEnum.Label : Return New LabelProperty
            Case ControlTypeEnum.TextBox : Return New TextBoxProperty
            Case ControlTypeEnum.TimeSpanBox : Return New TimeSpanBoxProperty
            Case ControlTypeEnum.Button : Return New ButtonProperty
            Case ControlTypeEnum.CheckBox : Return New CheckBoxProperty
            Case ControlTypeEnum.RadioButton : Return New RadioButtonProperty
            Case ControlTypeEnum.ComboBox : Return New ComboboxProperty
            Case ControlTypeEnum.NumericComboBox : Return New NumericComboBoxProperty
            Case ControlTypeEnum.DateTimePicker : Return New DateTimePickerProperty
            Case ControlTypeEnum.ListBox : Return New ListBoxProperty
            Case ControlTypeEnum.CheckedListBox : Return New CheckedListBoxProperty
            Case ControlTypeEnum.GroupBox : Return New GroupBoxProperty
            Case ControlTypeEnum.Panel : Return New PanelProperty
            Case ControlTypeEnum.SplitContainer : Return New SplitContainerProperty
            Case ControlTypeEnum.PictureBox : Return New PictureBoxProperty
            Case ControlTypeEnum.TabControl : Return New TabControlProperty
            Case ControlTypeEnum.TreeView : Return New TreeViewProperty
            Case ControlTypeEnum.ProgressBar : Return New ProgressBarProperty
            Case ControlTypeEnum.PictureViewer : Return New PictureViewerProperty
            Case ControlTypeEnum.FileManager : Return New FileManagerProperty
            Case ControlTypeEnum.ColorLabel : Return New ColorLabelProperty
            Case ControlTypeEnum.CheckedComboBox : Return New CheckedComboBoxProperty
            Case ControlTypeEnum.NavBar : Return New NavBarProperty
            Case ControlTypeEnum.WebBrowser : Return New WebBrowserProperty
            Case ControlTypeEnum.Painter : Return New PainterProperty
            Case ControlTypeEnum.Line : Return New LineProperty
            Case ControlTypeEnum.BarCode : Return New BarCodeProperty
            Case ControlTypeEnum.DropDownBox : Return New DropDownBoxProperty
            Case ControlTypeEnum.Calendar : Return New CalendarProperty
            Case ControlTypeEnum.TrackBar : Return New TrackBarProperty
            Case ControlTypeEnum.RecordGrid : Return New RecordGridProperty
            Case ControlTypeEnum.Table : Return New TableGridProperty
        End Select
        Return New ControlPropertyBase
    End Function
#End Region

End Class
