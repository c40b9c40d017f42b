Imports MELREMEX.Coms

Namespace Controls
    ''' <summary>How a date box starts: the first day of the month or year, or today.</summary>
    Public Enum Dtp_Style
        ''' <summary>
        ''' Setdtp_Style distinguishes only three groups of these members (first of month, first of
        ''' year, today); every other member starts at today.
        ''' </summary>
        BaseDate = 0
        BaseDate_H
        Begin
        BothYearsFourDigits
        BothYearsTwoDigits
        DTP_MonthYear
        DTP_MonthYearEnd
        Daily
        Date_Click
        Date_Only
        Date_Time
        Date_With_Time_Max_Click
        DayFirstDayOfYear
        DayMonthOfYear
        Day_Month_Year
        Day_Month_Year_End
        Den_ngay
        [End]
        EndDate
        EndDateDefaultOnly
        FirstDayOfMonth
        Format_Medium
        Format_Short
        FromDate
        Is_DateOfMonth_1
        Is_DateOfMonth_3
        MonthFirstDayOfYear
        Monthly
        Thang_Nam
        Thang_Nam_NgayHienTai
        ToDate
        TodateOnMode
        Today
        Tu_ngay
        dd_mm_yyyy
        dd_mm_yyyy_end
        denNgayTimeEnd
        dtp_Type1
        dtp_Type4
        end_day
        luu
        month_year
        month_year_end
        rp_Dau_ky
        save_date
        start_day
        tuNgayTimeBegin
    End Enum

    ''' <summary>A captioned date box.</summary>
    Public Class dtpBase
        Inherits UserControl

        Private ReadOnly lbl As New Label()
        Private ReadOnly dtp As New DateTimePicker()
        Private mStyle As Dtp_Style

        Public Event ValueChanged()

        Public Property FormatDate As Date_Type
        Public Property Submit_Value As Boolean = True

        Public Sub New()
            lbl.Dock = DockStyle.Left
            lbl.TextAlign = ContentAlignment.MiddleLeft
            dtp.Dock = DockStyle.Left
            dtp.Format = DateTimePickerFormat.Custom
            ' A fixed day/month/year display, whatever the machine culture.
            dtp.CustomFormat = "dd/MM/yyyy"
            dtp.Width = 110
            dtp.Value = Today
            Controls.Add(dtp)
            Controls.Add(lbl)
            Height = 20
            ' Also fires when Setdtp_Style moves the date.
            AddHandler dtp.ValueChanged, Sub(s, e) RaiseEvent ValueChanged()
        End Sub

        ''' <summary>The box starts as its style says, not at the date the designer stored.</summary>
        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            ' Re-applying the style resets the date, so a Value set before the control was created
            ' is overwritten by the style's start date.
            Setdtp_Style = mStyle
        End Sub

        Public Property Value As Date
            Get
                ' The time part is dropped, so comparisons work on whole days.
                Return dtp.Value.Date
            End Get
            Set(ByVal value As Date)
                ' DateTimePicker throws ArgumentOutOfRangeException for dates outside its MinDate
                ' and MaxDate.
                dtp.Value = value
            End Set
        End Property

        Public Property Set_lblText As String
            Get
                Return lbl.Text
            End Get
            Set(ByVal value As String)
                lbl.Text = value
            End Set
        End Property

        Public Property Setlbl_Width As Integer
            Get
                Return lbl.Width
            End Get
            Set(ByVal value As Integer)
                lbl.Width = value
            End Set
        End Property

        Public Property Setdtp_Style As Dtp_Style
            Get
                Return mStyle
            End Get
            Set(ByVal value As Dtp_Style)
                mStyle = value
                Select Case value
                    Case Dtp_Style.FirstDayOfMonth, Dtp_Style.Tu_ngay, Dtp_Style.FromDate, Dtp_Style.Begin, Dtp_Style.start_day, Dtp_Style.tuNgayTimeBegin, Dtp_Style.Is_DateOfMonth_1, Dtp_Style.rp_Dau_ky
                        ' Any day of the current month gives the 1st of that month.
                        dtp.Value = New Date(Today.Year, Today.Month, 1)
                    Case Dtp_Style.DayFirstDayOfYear, Dtp_Style.MonthFirstDayOfYear
                        ' The 1st of January of the current year.
                        dtp.Value = New Date(Today.Year, 1, 1)
                    Case Else
                        ' Every other style, including the end and to-date styles, starts at
                        ' today.
                        dtp.Value = Today
                End Select
            End Set
        End Property
    End Class
End Namespace
