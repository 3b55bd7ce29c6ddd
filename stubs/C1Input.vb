' Stand-in for the outside library ComponentOne C1Input (namespace C1.Win.C1Input).
' It holds only the members the program calls, built on the Windows Forms controls.

Namespace C1.Win.C1Input

    ''' <summary>
    ''' Where the caret goes when an input box is entered.
    ''' </summary>
    Public Enum InitialSelectionEnum
        SelectAll
    End Enum

    ''' <summary>
    ''' Text box with a Value, trimming on leave and an initial selection on enter.
    ''' </summary>
    Public Class C1TextBox
        Inherits TextBox

        ''' <summary>
        ''' The value shown; here the text itself, a number or date written in CustomFormat when one is set.
        ''' </summary>
        Public Overridable Property Value() As Object
            Get
                Return Text
            End Get
            Set(ByVal value As Object)
                Text = Convert.ToString(value)
                If String.IsNullOrEmpty(CustomFormat) OrElse Not TypeOf value Is IFormattable Then Return
                Try
                    Text = CType(value, IFormattable).ToString(CustomFormat, Nothing)
                Catch ex As FormatException
                End Try
            End Set
        End Property

        ''' <summary>
        ''' The .NET format string the value is shown in; empty: its plain text.
        ''' </summary>
        Public Property CustomFormat() As String

        ''' <summary>
        ''' Leading spaces are removed when the box is left.
        ''' </summary>
        Public Property TrimStart() As Boolean

        ''' <summary>
        ''' Trailing spaces are removed when the box is left.
        ''' </summary>
        Public Property TrimEnd() As Boolean = True

        Public Property InitialSelection() As InitialSelectionEnum

        Protected Overrides Sub OnEnter(ByVal e As EventArgs)
            MyBase.OnEnter(e)
            If InitialSelection = InitialSelectionEnum.SelectAll Then SelectAll()
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            If TrimStart Then Text = Text.TrimStart()
            If TrimEnd Then Text = Text.TrimEnd()
            MyBase.OnLeave(e)
        End Sub
    End Class

    ''' <summary>
    ''' Text box with a drop-down button and up/down buttons on its right edge.
    ''' </summary>
    Public Class C1DropDownControl
        Inherits C1TextBox

        Friend ReadOnly DropDownButton As New Button With {.Text = "▼", .Width = 18, .Dock = DockStyle.Right, .TabStop = False}
        Friend ReadOnly UpButton As New Button With {.Text = "+", .Width = 18, .Dock = DockStyle.Right, .TabStop = False, .Visible = False}
        Friend ReadOnly DownButton As New Button With {.Text = "-", .Width = 18, .Dock = DockStyle.Right, .TabStop = False, .Visible = False}
        Private _showDropDownButton As Boolean = True
        Private _showUpDownButtons As Boolean

        ''' <summary>
        ''' Raised by OpenDropDown, which the drop-down button calls.
        ''' </summary>
        Public Event DropDownOpened As EventHandler

        Public Sub New()
            Controls.AddRange(New Control() {UpButton, DownButton, DropDownButton})
            AddHandler DropDownButton.Click, Sub() OpenDropDown()
        End Sub

        Public Sub OpenDropDown()
            RaiseEvent DropDownOpened(Me, EventArgs.Empty)
        End Sub

        Public Property ShowDropDownButton() As Boolean
            Get
                Return _showDropDownButton
            End Get
            Set(ByVal value As Boolean)
                _showDropDownButton = value
                DropDownButton.Visible = value
            End Set
        End Property

        Public ReadOnly Property DropDownButtonVisible() As Boolean
            Get
                Return ShowDropDownButton
            End Get
        End Property

        Public Property ShowUpDownButtons() As Boolean
            Get
                Return _showUpDownButtons
            End Get
            Set(ByVal value As Boolean)
                _showUpDownButtons = value
                UpButton.Visible = value
                DownButton.Visible = value
            End Set
        End Property

        Public ReadOnly Property UpDownButtonsVisible() As Boolean
            Get
                Return ShowUpDownButtons
            End Get
        End Property

        ''' <summary>
        ''' This stand-in has no modal button to show; the flag is only kept.
        ''' </summary>
        Public Property ModalButtonVisible() As Boolean

        ''' <summary>
        ''' When False, keys typed into the box are refused.
        ''' </summary>
        Public Property AllowEditValue() As Boolean = True

        ''' <summary>
        ''' The edit mask; kept, not enforced.
        ''' </summary>
        Public Property EditMask() As String

        Protected Overrides Sub OnKeyPress(ByVal e As KeyPressEventArgs)
            If Not AllowEditValue Then e.Handled = True
            MyBase.OnKeyPress(e)
        End Sub
    End Class

    ''' <summary>
    ''' Arguments of C1DateEdit.DropDownClosed.
    ''' </summary>
    Public Class DropDownClosedEventArgs
        Inherits EventArgs
    End Class

    ''' <summary>
    ''' Date box whose drop-down button shows Calendar in a DropDownForm.
    ''' </summary>
    Public Class C1DateEdit
        Inherits C1DropDownControl

        Private _value As Object = DBNull.Value
        Private ReadOnly _calendar As New MonthCalendar With {.MaxSelectionCount = 1}

        Public Event DropDownClosed(ByVal sender As Object, ByVal e As DropDownClosedEventArgs)

        Public Sub New()
            AddHandler DropDownButton.Click, AddressOf ShowCalendar
            AddHandler _calendar.DateSelected, AddressOf CalendarDateSelected
        End Sub

        Public ReadOnly Property Calendar() As MonthCalendar
            Get
                Return _calendar
            End Get
        End Property

        ''' <summary>
        ''' A Date, or DBNull when the box is empty.
        ''' </summary>
        Public Overrides Property Value() As Object
            Get
                Return _value
            End Get
            Set(ByVal value As Object)
                If value Is Nothing OrElse IsDBNull(value) Then
                    _value = DBNull.Value
                    Text = ""
                Else
                    Dim d As Date = CDate(value)
                    _value = d
                    Text = Shown(d)
                End If
            End Set
        End Property

        ''' <summary>
        ''' The date's text: in CustomFormat, or without its time when the time is midnight.
        ''' </summary>
        Private Function Shown(ByVal d As Date) As String
            If Not String.IsNullOrEmpty(CustomFormat) Then Return d.ToString(CustomFormat)
            Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
        End Function

        ''' <summary>
        ''' Parses the text into Value; text that is not a date is replaced by the last Value, and the text the Value shows keeps it.
        ''' </summary>
        Public Sub UpdateValueWithCurrentText()
            Dim d As Date
            If IsDate(_value) AndAlso Text = Shown(CDate(_value)) Then
                Return
            ElseIf Text.Trim() = "" Then
                Value = DBNull.Value
            ElseIf Date.TryParse(Text, d) Then
                Value = d
            Else
                Value = _value
            End If
        End Sub

        Protected Overrides Sub OnLeave(ByVal e As EventArgs)
            MyBase.OnLeave(e)
            UpdateValueWithCurrentText()
        End Sub

        Private Sub ShowCalendar(ByVal sender As Object, ByVal e As EventArgs)
            If IsDate(_value) Then _calendar.SetDate(CDate(_value))
            Dim form As New DropDownForm With {.ClientSize = _calendar.Size, .Location = PointToScreen(New Point(0, Height))}
            form.Controls.Add(_calendar)
            AddHandler form.FormClosed, AddressOf CalendarClosed
            form.Show(FindForm())
        End Sub

        Private Sub CalendarDateSelected(ByVal sender As Object, ByVal e As DateRangeEventArgs)
            Value = e.Start
            _calendar.FindForm().Close()
        End Sub

        Private Sub CalendarClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
            CType(sender, Form).Controls.Remove(_calendar)
            RaiseEvent DropDownClosed(Me, New DropDownClosedEventArgs())
        End Sub
    End Class

    ''' <summary>
    ''' Number box; its up/down buttons add or take Increment.
    ''' </summary>
    Public Class C1NumericEdit
        Inherits C1DropDownControl

        Public Property Increment() As Decimal = 1

        Public Sub New()
            ShowDropDownButton = False
            ShowUpDownButtons = True
            AddHandler UpButton.Click, Sub() Spin(1)
            AddHandler DownButton.Click, Sub() Spin(-1)
        End Sub

        ''' <summary>
        ''' A Decimal, or DBNull when the text is not a number; the text of a percent, currency or exponent format is read as the number it shows.
        ''' </summary>
        Public Overrides Property Value() As Object
            Get
                Dim n As Decimal
                Dim percent As Boolean = Text.Contains("%")
                If Decimal.TryParse(Text.Replace("%", ""), Globalization.NumberStyles.Any, Nothing, n) Then Return If(percent, n / 100, n)
                Return DBNull.Value
            End Get
            Set(ByVal value As Object)
                MyBase.Value = value
            End Set
        End Property

        Private Sub Spin(ByVal delta As Integer)
            If Me.ReadOnly Then Return
            Dim n As Object = Value
            Value = If(IsDBNull(n), 0D, CDec(n)) + delta * Increment
        End Sub
    End Class

    ''' <summary>
    ''' Borderless form shown under a drop-down box; it closes when it loses focus.
    ''' </summary>
    Public Class DropDownForm
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
        End Sub

        Protected Overrides Sub OnDeactivate(ByVal e As EventArgs)
            MyBase.OnDeactivate(e)
            Close()
        End Sub
    End Class

    ''' <summary>
    ''' Picture box.
    ''' </summary>
    Public Class C1PictureBox
        Inherits PictureBox
    End Class

End Namespace
