' Maps a WinForms MonthCalendar's display options and two script slots onto property-grid rows.
' Most rows cast ParentControl.Control to MonthCalendar on every access. The title and trailing
' colours go through the Cal field, which ControlPropertyBase.Bind fills with the holder's child
' control, so both routes must lead to a MonthCalendar before the grid reads them. XMonths and
' YMonths each rebuild CalendarDimensions as a whole Size. DateChanged and DateSelected only store
' their script text.
Option Compare Text
Imports System.ComponentModel

Class CalendarProperty
    Inherits ControlPropertyBase
    ''' <summary>
    ''' Set by Bind when the child control is a MonthCalendar; TitleBackColor, TitleForeColor and
    ''' TrailingForeColor use it, so they need Bind to have run first.
    ''' </summary>
    Private Cal As System.Windows.Forms.MonthCalendar
    Private dateChangedValue As EventString
    Private dateSelectedValue As EventString

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示今天的日期。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("显示今天")> _
     <DefaultValue(True)> _
     <MergableProperty(True)> _
    <PropertyOrder(0.1)> _
    Public Property ShowToday() As Boolean
        Get
            ' The cast throws InvalidCastException if the hosted control is not a MonthCalendar;
            ' every other row here that casts has the same precondition.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowToday
        End Get
        Set(ByVal value As Boolean)
            CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowToday = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示今天的日期是否使用圆圈圈起来。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("标出今天")> _
     <DefaultValue(True)> _
     <MergableProperty(True)> _
    <PropertyOrder(0.2)> _
    Public Property ShowTodayCircle() As Boolean
        Get
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowTodayCircle
        End Get
        Set(ByVal value As Boolean)
            CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowTodayCircle = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示是否显示每个月的周目次数。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
 <DisplayName("显示周数")> _
  <DefaultValue(False)> _
  <MergableProperty(True)> _
    <PropertyOrder(0.3)> _
    Public Property ShowWeekNumbers() As Boolean
        Get
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowWeekNumbers
        End Get
        Set(ByVal value As Boolean)
            CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).ShowWeekNumbers = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一周的第一天。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("每周第一天")> _
    <PropertyOrder(0.5)> _
     <MergableProperty(True)> _
  <DefaultValue(System.Windows.Forms.Day.Monday)> _
    Public Property FirstDayOfWeek() As System.Windows.Forms.Day
        Get
            ' Day.Default makes the control follow the current culture's first day of the week,
            ' while the grid treats Monday as the unmodified value.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).FirstDayOfWeek
        End Get
        Set(ByVal value As System.Windows.Forms.Day)
            CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).FirstDayOfWeek = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示MonthCalendar控件能显示月份的行数。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("水平月数")> _
    <MergableProperty(True)> _
   <DefaultValue(1)> _
   <PropertyOrder(0.6)> _
  Public Property XMonths() As Integer
        Get

            ' The Width of CalendarDimensions is the number of months shown side by side, which
            ' matches the 水平月数 label.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).CalendarDimensions.Width
        End Get
        Set(ByVal value As Integer)
            Dim calendar = CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar)
            ' Size is a structure, so its Width cannot be assigned in place through the property;
            ' a new Size is built that keeps the current height. Example: with 1x2 and value 3 the
            ' dimensions become 3x2.
            calendar.CalendarDimensions = New Size(value, calendar.CalendarDimensions.Height)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置一个值，该值指示MonthCalendar控件能显示月份的列数。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("垂直月数")> _
    <DefaultValue(1)> _
  <MergableProperty(True)> _
  <PropertyOrder(0.7)> _
    Public Property YMonths() As Integer
        Get
            ' The Height of CalendarDimensions is the number of rows of months.
            Return CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar).CalendarDimensions.Height
        End Get
        Set(ByVal value As Integer)
            Dim calendar = CType(Me.ParentControl.Control, System.Windows.Forms.MonthCalendar)
            ' Mirror of XMonths that keeps the current width. Example: with 3x2 and value 1 the
            ' dimensions become 3x1.
            calendar.CalendarDimensions = New Size(calendar.CalendarDimensions.Width, value)
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置日历顶部区域的背景颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("标题背景颜色")> _
 <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
   <MergableProperty(True)> _
         <PropertyOrder(2.1)> _
    Public Property TitleBackColor() As System.Drawing.Color
        Get
            ' Read through the Cal field set by Bind, not through ParentControl.Control like the
            ' rows above.
            Return Me.Cal.TitleBackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.Cal.TitleBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置包含月份名称的日历标题的文本颜色。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <Category("外观")> _
    <DisplayName("标题字体颜色")> _
     <MergableProperty(True)> _
    <PropertyOrder(2.2)> _
     <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
    Public Property TitleForeColor() As System.Drawing.Color
        Get
            Return Me.Cal.TitleForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.Cal.TitleForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' 获取或设置位于月份边缘的日期的颜色。这些日期是前后月份作用于月份边缘的日期。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <PropertyOrder(2.3)> _
      <MergableProperty(True)> _
 <DefaultValue(GetType(System.Drawing.Color), "-16777216")> _
   <Category("外观")> _
  <DisplayName("非本月日期颜色")> _
    Public Property TrailingForeColor() As System.Drawing.Color
        Get
            ' Trailing dates are the days of the previous and next month that fill the first and
            ' last weeks of a displayed month.
            Return Me.Cal.TrailingForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me.Cal.TrailingForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' 在选定日期发生变化后执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <HelpID("2120")> _
     <IsEventProperty(True)> _
     <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("事件")> _
    <Description("选定日期发生变化后执行")> _
      <PropertyOrder(0.2)> _
    Public Property DateChanged() As EventString
        Get
            ' Only the script text is kept; nothing here attaches it to the MonthCalendar's
            ' DateChanged event.
            Return dateChangedValue
        End Get
        Set(ByVal value As EventString)
            dateChangedValue = value
        End Set
    End Property


    ''' <summary>
    ''' 在用鼠标选定日期后执行。
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    <HelpID("2120")> _
        <IsEventProperty(True)> _
        <Editor(GetType(CodeEditor), GetType(System.Drawing.Design.UITypeEditor))> _
    <Category("事件")> _
    <Description("用鼠标选定日期后执行")> _
    <PropertyOrder(0.2)> _
    Public Property DateSelected() As EventString
        Get
            ' Stored only, like DateChanged; both rows carry PropertyOrder 0.2, so their relative
            ' order is not fixed by that attribute.
            Return dateSelectedValue
        End Get
        Set(ByVal value As EventString)
            dateSelectedValue = value
        End Set
    End Property

End Class
