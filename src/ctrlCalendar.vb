''' <summary>
''' Expected call order: set the properties and link lists, call LoadControl, then BuildCalendar,
''' then RefreshCalendar after each month or year change. Every button and label this control
''' creates for the grid carries the sControlName prefix, so a rebuild can find and remove it.
''' </summary>
Public Class ctrlCalendar

    ''' <summary>
    ''' Gates BuildCalendar, RefreshCalendar and the combo handlers' field updates. Only
    ''' FillComboBoxes sets it.
    ''' </summary>
    Private bReadyToBuildCalendar As Boolean = False
    'Developer Interface property
    Private cCalendarForeColor As Color = Color.White
    'Developer Interface property
    Private cCalendarBackColor As Color = Color.Black
    'Developer Interface property
    Private cCurrentMonthDateColor As Color = Color.Black
    'Developer Interface property
    Private cPrevNextMonthDateColor As Color = Color.Gray
    'Developer Interface property
    Private iButtonWidth As Int32 = 75
    'Developer Interface property
    Private iButtonHeight As Int32 = 75
    'Developer Interface property
    Private iButtonDistFromTop As Int32 = 110
    'Developer Interface property
    Private iButtonDistFromLeft As Int32 = 3
    'Developer Interface property
    Private iLinkWidth As Int32 = 68
    'Developer Interface property
    Private iLinkHeight As Int32 = 15
    'Developer Interface property
    Private iLinkDistFromTop As Int32 = 15
    'Developer Interface property
    Private iLinkDistFromLeft As Int32 = 3
    'Developer Interface property
    Private iNumLinksOnDate As Int32 = 3
    'Developer Interface property
    Private fntLinkFont As New Font("Microsoft Sans Serif", 7, _
                    FontStyle.Regular)
    'Developer Interface property
    Private fntCalendarMonthHeaderFont As New Font("Microsoft Sans Serif", 16, _
                    FontStyle.Bold)
    'Developer Interface property
    Private fntCalendarDayHeaderFont As New Font("Microsoft Sans Serif", 8, _
                    FontStyle.Bold)
    'Developer Interface property
    Private fntCurrentMonthDateFont As New Font("Microsoft Sans Serif", 8, _
                    FontStyle.Bold)
    'Developer Interface property
    Private fntPrevNextMonthDateFont As New Font("Microsoft Sans Serif", 8, _
                    FontStyle.Regular)
    'Developer Interface property
    Private bShowTitleBar As Boolean = True
    'Developer Interface property------
    Private bShowTitle As Boolean = True
    'Developer Interface property
    Private bShowChangeMonthLinks As Boolean = True
    ''' <summary>
    ''' Name prefix of every button and label the calendar creates. ClearCalendar removes children
    ''' by this prefix, and the click handlers read the date Ticks or the LinkID after it, so no
    ''' title bar control name may start with it.
    ''' </summary>
    Private Const sControlName As String = "WelvavelCtrl"
    'Developer Interface property
    Private bCalendarEnabled As Boolean
    'Developer Interface property
    Private bShowAbbreviatedDays As Boolean = False

    'structures to hold links
    Private arrPrevMonthLinks As ArrayList
    ''' <summary>
    ''' Each list serves one part of the grid in AddLinksOnDate. PrevMonthLinks covers the cells
    ''' before the 1st, CurrMonthLinks the month's days, and NextMonthLinks the cells after the last
    ''' day, the hidden rows included. An entry in the wrong list is not shown even when its date is
    ''' on screen. A list left as Nothing shows no entries.
    ''' </summary>
    Private arrCurrMonthLinks As ArrayList
    Private arrNextMonthLinks As ArrayList

    'Variables to hold current month and year display
    Private iMonth As String = Today.Month
    ''' <summary>
    ''' Numbers are held as String here. The Month and Year properties and New Date convert them
    ''' back to Int32. Both start at today's month and year, which FillComboBoxes selects if the
    ''' year is in the list.
    ''' </summary>
    Private iYear As String = Today.Year

    ''' <summary>
    ''' This and iNumberOfYearsInFuture bound the year list, and month and year navigation cannot
    ''' leave it.
    ''' </summary>
    Private iFirstYear As Int32 = 1995
    Private iNumberOfYearsInFuture As Int32 = 25

    'structures to hold calendar control references
    Private arrButtonTopLocations As ArrayList
    ''' <summary>
    ''' Filled in row-major grid order, which RefreshCalendar relies on. Capacity 42 is six rows of
    ''' seven.
    ''' </summary>
    Private arrButtons As ArrayList
    ''' <summary>
    ''' Index 0 is the month header and 1 to 7 are the day labels, Sunday first.
    ''' </summary>
    Private arrLabels As ArrayList

    'Title Bar Controls
    Private WithEvents cbMonth As New ComboBox
    Private WithEvents cbYear As New ComboBox
    Private lblCalendarTitle As New Label 'Label
    Private WithEvents cmdPrevYear As New Button
    Private WithEvents cmdPrevMonth As New Button
    Private WithEvents cmdNextMonth As New Button
    Private WithEvents cmdNextYear As New Button

    ''' <summary>
    ''' Opens Windows Designer Generated Code
    ''' </summary>
    Public Sub New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '===========================================================
    '                      *Events*  
    '                      ********
    '  The events that are raised when specific plug-n-play 
    'interactions occur between the calendar control or calendar
    '                    links on a date.
    '===========================================================

    ''' <summary>
    ''' Event Raised to Notify Parent of Year Change if you wanted 
    ''' to dynamically load another set of links - you could hook
    ''' this event in your parent form.
    ''' </summary>
    ''' <param name="sMonthName"></param>
    ''' <param name="iMonthNumber"></param>
    ''' <param name="iYear"></param>
    ''' <remarks>Don't forget about date below event</remarks>
    Public Event YearChanged(ByVal sMonthName As String, _
                ByVal iMonthNumber As Int32, _
                        ByVal iYear As Int32)

    ''' <summary>
    ''' Event Raised to Notify Parent of Month Change if you wanted 
    ''' to dynamically load another set of links - you could hook
    ''' this event in your parent form.
    ''' </summary>
    ''' <param name="sMonthName"></param>
    ''' <param name="iMonthNumber"></param>
    ''' <param name="iYear"></param>
    ''' <remarks>Don't forget about date below event</remarks>
    Public Event MonthChanged(ByVal sMonthName As String, _
                                    ByVal iMonthNumber As Int32, _
                                    ByVal iYear As Int32)

    ''' <summary>
    ''' Event Raised to Notify Parent Form which date is selected 
    ''' so the parent can then update your existing links - you
    ''' could hook this event in your parent form.
    ''' </summary>
    ''' <param name="dtSelected"></param>
    ''' <remarks>The View properties via the form after you have
    ''' checked the date type of the link passed.
    ''' Don't forget about event above</remarks>
    Public Event DateSelected(ByVal dtSelected As Date)

    ''' <summary>
    ''' Event Raised to Notify parent that you would like to
    ''' view the item associated with the selected link of
    ''' the appropriate date. - you could hook this event in 
    ''' your parent form.
    ''' </summary>
    ''' <param name="iLinkID"></param>
    ''' <remarks>Use the calendar control LinkID to determine which
    ''' link was clicked where you could then set
    ''' frmCalendar.Visible = false and open up the appropriate form
    ''' when you catch the event.</remarks>
    Public Event LinkSelected(ByVal iLinkID As Integer)

    '===========================================================
    '                   *TitleBar Controls*  
    '                   ******************
    ' Initialization methods needed to get the calendar ready to
    ' load.  These methods initialize the Title Bar with the 
    ' month and year information for the current date and relay 
    ' functionality to the parent form for making month and year 
    ' changes to the calendar - year first year prior to the 
    ' current date and 25 years past the current date. Also initializes the
    ' LinkLabels that show the month and let the user navigate 
    ' the calendar by changing months
    '===========================================================

    ''' <summary>
    ''' Set Change Month and Year Combo Box Events Here
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ctrlCalendar_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Errors while adding the title bar are shown in a message box rather than raised, so Load
        ' completes.
        Try
            'Add Title Bar Controls
            AddTitleBarControls()

        Catch ex As Exception
            MsgBox("ctrlCalendar_Load->" & ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Adds all controls to titlebar programatically before loading the calendar
    ''' </summary>
    ''' <remarks>Title bar graphical user interface</remarks>
    Private Sub AddTitleBarControls()

        Try


            'cbMonth
            cbMonth.Name = "cbMonth"
            cbMonth.Location = New System.Drawing.Point(3, 3)
            cbMonth.Size = New System.Drawing.Size(84, 21)
            ' DropDownList keeps cbMonth.Text to one of the listed month names once an item is
            ' selected.
            cbMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.Controls.Add(cbMonth)

            'cbYear
            cbYear.Name = "cbYear"
            cbYear.Location = New System.Drawing.Point(93, 3)
            cbYear.Size = New System.Drawing.Size(54, 21)
            cbYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.Controls.Add(cbYear)

            'lblCalendarTitle
            lblCalendarTitle.Name = "lblCalendarTitle"
            ' Shown until CalendarTitle is set.
            lblCalendarTitle.Text = "Calendar Title"
            lblCalendarTitle.Location = New System.Drawing.Point(163, 3)
            lblCalendarTitle.AutoSize = False
            lblCalendarTitle.Size = New System.Drawing.Size(156, 24)
            lblCalendarTitle.TextAlign = ContentAlignment.MiddleCenter
            Me.Controls.Add(lblCalendarTitle)

            'cmdPrevYear
            cmdPrevYear.Name = "cmdPrevYear"
            ' These button lefts are replaced by LoadControl, which aligns the four buttons to the
            ' right edge.
            cmdPrevYear.Location = New System.Drawing.Point(345, 3)
            cmdPrevYear.Size = New Size(35, 21)
            cmdPrevYear.Text = "<<"
            Me.Controls.Add(cmdPrevYear)

            'cmdPrevMonth
            cmdPrevMonth.Name = "cmdPrevMonth"
            cmdPrevMonth.Location = New System.Drawing.Point(392, 3)
            cmdPrevMonth.Size = New Size(35, 21)
            cmdPrevMonth.Text = "<"
            Me.Controls.Add(cmdPrevMonth)

            'cmdNextMonth
            cmdNextMonth.Name = "cmdNextMonth"
            cmdNextMonth.Location = New System.Drawing.Point(439, 3)
            cmdNextMonth.Size = New Size(35, 21)
            cmdNextMonth.Text = ">"
            Me.Controls.Add(cmdNextMonth)

            'cmdNextYear
            cmdNextYear.Name = "cmdNextYear"
            cmdNextYear.Location = New System.Drawing.Point(484, 3)
            cmdNextYear.Size = New Size(35, 21)
            cmdNextYear.Text = ">>"
            Me.Controls.Add(cmdNextYear)

        Catch ex As Exception
            Throw New Exception("AddTitleBarControls->" & ex.Message, ex)
        End Try

    End Sub

    '===========================================================
    '                *Calendar Initialization Methods*  
    '                *********************************
    ' Initialization methods needed to get the calendar ready to
    ' load.  These methods - criticle portion of the calendar 
    ' initialization though not the favorite, as they required 
    ' a fair chunk of code
    '===========================================================

    ''' <summary>
    ''' LoadControl() Public Method - Moves Title Bar Controls around in Correct
    ''' Location - Population of Title Bar too should go in here
    ''' </summary>
    ''' <remarks>Correct Location for controls as Loaded... you should have them
    ''' set in correct location in designer</remarks>
    Public Sub LoadControl()

        ' LoadControl must run before BuildCalendar. It sizes the control, places the title bar,
        ' fills the combos and sets the flag BuildCalendar waits for. Changes to button size,
        ' margins, title bar visibility or the year range take effect only when it runs again,
        ' followed by BuildCalendar.
        Try

            'Set Top of Buttons
            Dim lSpaceBetweenControlsInTitleBar As Int32 = 3
            If bShowTitleBar Then
                ' The 35 extra pixels leave room for the title bar above the header band. With the
                ' defaults this gives 110, the field's initial value.
                iButtonDistFromTop = (iButtonHeight + 35)
            Else
                iButtonDistFromTop = iButtonHeight
            End If
            'Make Title Bar Controls Invisible
            ' if calendar title bar is not shown
            cmdPrevYear.Visible = bShowTitleBar
            cmdPrevMonth.Visible = bShowTitleBar
            cmdNextMonth.Visible = bShowTitleBar
            cmdNextYear.Visible = bShowTitleBar
            'Only show calendar title if both titlebar and title are
            'set to show
            lblCalendarTitle.Visible = (bShowTitleBar And bShowTitle)
            ' The combos are hidden along with the title bar but still hold the selection that
            ' BuildCalendar, RefreshCalendar and the header links read.
            cbMonth.Visible = bShowTitleBar
            cbYear.Visible = bShowTitleBar
            'when span between subs is not visible - then makethem taller
            'Set Links Width
            iLinkWidth = iButtonWidth - 7
            'Set calendar control size - 7 columns across by number of weeks down
            'not including whether or not to show title bar
            Me.Width = (iButtonWidth * 7) + (iButtonDistFromLeft * 2)
            ' With the defaults the control is 7 * 75 + 3 * 2 = 531 wide and 7 * 75 + 110 = 635
            ' high. The date grid uses at most six of the seven button heights below
            ' iButtonDistFromTop.
            Me.Height = (iButtonHeight * 7) + iButtonDistFromTop
            'Set Control Draw Location
            'Set Right Most Button 
            cmdNextYear.Left = Me.Width - cmdNextYear.Width
            ' The buttons are laid right to left from the right edge with 3-pixel gaps. With width
            ' 531 the lefts are 496, 458, 420 and 382.
            cmdNextMonth.Left = cmdNextYear.Left - cmdNextMonth.Width - _
                                        lSpaceBetweenControlsInTitleBar
            cmdPrevMonth.Left = cmdNextMonth.Left - cmdPrevMonth.Width - _
                                        lSpaceBetweenControlsInTitleBar
            ' After this, the title label is centred on half the width of seven columns and
            ' margins: (75 + 3) * 7 / 2 - 156 / 2 = 273 - 78 = 195.
            cmdPrevYear.Left = cmdPrevMonth.Left - cmdPrevYear.Width - _
                                        lSpaceBetweenControlsInTitleBar
            'Set Title Location - Center Over Three Months
            lblCalendarTitle.Left = ((iButtonWidth + _
                    iButtonDistFromLeft) * 7) / 2 - lblCalendarTitle.Width / 2
            'Populate the combo boxes
            FillComboBoxes()

        Catch ex As Exception
            Throw New Exception("LoadControl->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Builds Calendar with Buttons and Labels Contained in Camera 
    ''' Ready State based on the iMonth and iYear values - Adds Labels 
    ''' with Day of the Week Headers and Adds buttons with correct dates.
    ''' </summary>
    ''' <remarks>Should be called by the parent With('s) regardless of 
    ''' whether you want to show the Buttons and Labels</remarks>
    Public Sub BuildCalendar()

        ' BuildCalendar first puts one prev-month cell in row 1 for each weekday before the 1st.
        ' Then comes every day of the month at column DayOfWeek, then next-month cells to the end
        ' of the last row, and then hidden extra rows until six rows are used. That always makes
        ' 42 buttons: a four-row month gets a hidden fifth and sixth row, a five-row month a
        ' hidden sixth, and a six-row month none. Worked: a 30-day month starting on Sunday fills
        ' rows 1 to 5, with the 29th, the 30th and five next-month cells in row 5, and a hidden
        ' row 6.
        Try

            'Temporary button
            Dim cmdDateButton As New Button
            'Iteration increment variable used to determine what row you are on and if you
            'need to move down one more row
            Dim iRow As Int32
            'Temp datetime object used to capture actual date that given date
            'button lands on
            Dim dtCurrentDate As Date
            'Temp datetime object used populate buttons based on day of week
            'relationship
            Dim dtStart As Date
            'Used to iterate through out the days of the given dtStart obj
            Dim iDay As Int32
            'Temp datetime object used to populate the following month's
            'dates
            Dim dtNext As Date


            'If this is a calendar refresh request then don't attempt to
            'rebuild the calendar unless we were ready to build the calendar
            'which means that the developer properties are set and the form
            'has an appropriate instance of the calendar control set
            If bReadyToBuildCalendar = False Then
                ' Until FillComboBoxes has set the flag, the combos may hold no selection. This
                ' exit leaves the existing controls in place instead of clearing them first.
                Exit Sub
            End If

            'Clear the calendar of any existing controls
            ClearCalendar()

            'If First Build - Then Append Button Control Array List
            'size all it
            arrButtonTopLocations = New ArrayList(6)

            'If First Build - Then Append Button Control Array List
            'size all it
            arrButtons = New ArrayList(42)
            'Get Month Number - We only need to reference this once
            'get it once here and move on
            iMonth = GetMonthNum(cbMonth.Text)
            'Get Year - We only need to reference this once
            'get it once here and move on
            iYear = cbYear.Text
            'Add Calendar Header - Control Length
            AddCalendarHeader()
            'Dates based on Y = 0 to calculate for first month and increment for
            'subsequent weeks
            dtStart = New Date(iYear, iMonth, 1)

            'Set Temp Date to first day of week that last date of month is in
            dtCurrentDate = dtStart.AddDays(-dtStart.DayOfWeek)

            'Populate First Week in Next Prev Month
            For iDay = 0 To dtStart.DayOfWeek - 1 'Step 1
                'Create New Command Button
                cmdDateButton = New Button
                'Set Date Button Name Based on Date
                'Set Text Based on Date
                'existing one
                'Find Current Month BG Color
                SetDateButtonNameAndText(cmdDateButton, dtCurrentDate, False, True)
                'Populate Left
                cmdDateButton.Left = (iButtonDistFromLeft) + iDay * iButtonWidth 'Change Button Distance From Left 
                ' Every cell before the 1st is in the first row, at the column of its own weekday.
                ' iRow carries the link scan position from one AddLinksOnDate call to the next.
                cmdDateButton.Top = iButtonDistFromTop 'Change Button Distance From Top
                'Populate Buttons Height & Width with Correct Values
                cmdDateButton.Size = New Size(iButtonWidth, iButtonHeight)
                'Set Text Alignment
                cmdDateButton.TextAlign = ContentAlignment.TopRight
                'Disable/Enable Calendar Based on Property Calendar Enabled
                cmdDateButton.Enabled = bCalendarEnabled
                'Add Click Event to Button
                AddHandler cmdDateButton.Click, AddressOf cmdDateButton_Click
                'Create Array List to hold link names (the ArrayIndex helps 
                'keep track of how many links were added here
                iRow = AddLinksOnDate(arrPrevMonthLinks, dtCurrentDate, cmdDateButton, iRow)
                'Add Button to Screen
                Me.Controls.Add(cmdDateButton)
                'Add Button to Array List
                arrButtons.Add(cmdDateButton)

                'Increment Temp Date
                dtCurrentDate = dtCurrentDate.AddDays(1)
            Next

            'Build Current Month - Based on Number of Days in Month
            'Reset Incrementing Variable
            iRow = 0
            'First Row for Current Month
            Dim w As Int32 = 1
            'Iterate through all days in Month
            For iDay = 1 To Date.DaysInMonth(iYear, iMonth) 'Step 1
                'Change Temp Var for Current Month Day
                dtStart = New Date(dtStart.Year, dtStart.Month, iDay)
                'Create New Command Button
                cmdDateButton = New Button
                'Set Date Button Name Based on Date
                'Set Text Based on Date
                SetDateButtonNameAndText(cmdDateButton, dtStart, True, True)
                'Populate Left
                cmdDateButton.Left = (iButtonDistFromLeft) + dtStart.DayOfWeek * iButtonWidth
                'Populate Top
                'Top location should always be twice the height + 
                'the distance from top of the calendar header - so while
                'w Is 1 then we're in the same row
                If w = 1 Then
                    ' Both branches give iButtonDistFromTop + (w - 1) * iButtonHeight, since the
                    ' product is 0 when w is 1. With the defaults, row 3 sits at 110 + 2 * 75 =
                    ' 260.
                    cmdDateButton.Top = iButtonDistFromTop
                Else
                    cmdDateButton.Top = (iButtonHeight * (w - 1)) + iButtonDistFromTop
                End If
                'Populate Height & Width with Correct Values
                cmdDateButton.Size = New Size(iButtonWidth, iButtonHeight)
                cmdDateButton.TextAlign = ContentAlignment.TopRight
                'Disable/Enable Calendar Based on Property
                cmdDateButton.Enabled = bCalendarEnabled
                'Set Current Month Date Font w/Bold
                cmdDateButton.Font = fntCurrentMonthDateFont
                'Add Click Event to Button
                AddHandler cmdDateButton.Click, AddressOf cmdDateButton_Click
                'Set Link Array if you have any
                iRow = AddLinksOnDate(arrCurrMonthLinks, dtStart, cmdDateButton, iRow)
                'Add Button to Screen
                Me.Controls.Add(cmdDateButton)
                'Add Button to Array List
                arrButtons.Add(cmdDateButton)

                'When one row is ended increment the row number (y)
                If ((dtStart.DayOfWeek + 1) Mod 7 = 0) Then

                    'Increase Row Only if not the last date in month
                    If DateTime.DaysInMonth(dtStart.Year, _
                        dtStart.Month) <> dtStart.Day Then
                        ' The row advances after each Saturday except when Saturday is the month's
                        ' last day. In that case the next-month loop below runs no times and w
                        ' already counts the last row, so any hidden extra row lands directly
                        ' below it.
                        w += 1
                    End If

                    'Add button top location for row
                    arrButtonTopLocations.Add(cmdDateButton.Top)

                End If
            Next

            'Build Next Month
            'Add All Buttons Without Exception
            'Change Temp Variable to Next Month
            dtNext = dtStart.AddDays(1)
            'Reset Link Index
            iRow = 0
            ' DayOfWeek runs from 0 for Sunday through 6 for Saturday, so this fills the columns
            ' after the last day through Saturday in the last row. When the last day is a Saturday
            ' the start is 7 and the loop runs no times. dtStart still holds the month's last day
            ' from the loop above.
            For iDay = (dtStart.DayOfWeek + 1) To 6 'Step 1
                'Create New Command Button
                cmdDateButton = New Button
                'Set Date Button Name Based on Date
                'Set Text Based on Date
                SetDateButtonNameAndText(cmdDateButton, dtNext, False, True)
                'Populate Left
                cmdDateButton.Left = (iButtonDistFromLeft) + iDay * iButtonWidth 'Change Button Distance From Left 
                'Populate Top at end of any existing rows
                cmdDateButton.Top = (iButtonHeight * (w - 1)) + iButtonDistFromTop 'Change Button Distance From Top
                'Populate Buttons Height & Width with Correct Values
                cmdDateButton.Size = New Size(iButtonWidth, iButtonHeight)
                cmdDateButton.TextAlign = ContentAlignment.TopRight
                'Disable/Enable Calendar Based on Property
                cmdDateButton.Enabled = bCalendarEnabled
                'Add Click Event to Button
                AddHandler cmdDateButton.Click, AddressOf cmdDateButton_Click
                'Set Link Array if you have any
                iRow = AddLinksOnDate(arrNextMonthLinks, dtNext, cmdDateButton, iRow)
                'Add Button to Screen
                Me.Controls.Add(cmdDateButton)
                'Add Button to Array List
                arrButtons.Add(cmdDateButton)

                'Increment Temp Date
                dtNext = dtNext.AddDays(1)
                'When one row is ended increment the row number (y)
                If iDay = 6 Then
                    'Add button top location for row
                    arrButtonTopLocations.Add(cmdDateButton.Top)
                End If
            Next

            'Reset Link Index
            iRow = 0
            'Need to add another row if current and next have not totaled six rows
            'to show bottom label border 
            '---------------------------------------------------------------
            'THIS SEGMENT OF CODE IS PICKY - IT REQUIRES SOME FINESSING
            'IF NOT SET UP CORRECTLY UPON PARENT FORM LOADING
            Do While w < 6
                'Increment Row
                w += 1
                'Add Next Row and Make Those Buttons Invisible
                For iDay = 0 To 6 'Step 1
                    'Create New Command Button
                    cmdDateButton = New Button
                    'Set Date Button Name Based on Date
                    'Set Text Based on Date
                    SetDateButtonNameAndText(cmdDateButton, dtNext, False, False)
                    'Populate Left
                    cmdDateButton.Left = (iButtonDistFromLeft) + iDay * iButtonWidth 'Change Button Distance From Left 
                    'Populate Top at end of any existing rows
                    cmdDateButton.Top = (iButtonHeight * (w - 1)) + iButtonDistFromTop 'Change Button Distance From Top
                    'Populate Buttons Height & Width with Correct Values
                    cmdDateButton.Size = New Size(iButtonWidth, iButtonHeight)
                    ' This row stays hidden until a later RefreshCalendar needs it.
                    ' RefreshCalendar passes bIsVisible True for every button it assigns a date
                    ' to, which shows it. The row already gets next-month dates and links,
                    ' continuing from dtNext.
                    cmdDateButton.TextAlign = ContentAlignment.TopRight
                    'Enable Calendar Based on Property
                    cmdDateButton.Enabled = bCalendarEnabled
                    'Invisible - not visible as of yet
                    cmdDateButton.Visible = False
                    'Add Click Event to Button
                    AddHandler cmdDateButton.Click, AddressOf cmdDateButton_Click
                    'Set Link Array if you have any
                    iRow = AddLinksOnDate(arrNextMonthLinks, dtNext, cmdDateButton, iRow)
                    'Add Button to Screen
                    Me.Controls.Add(cmdDateButton)
                    'Add Button to Array List
                    arrButtons.Add(cmdDateButton)
                    'Increment Temp Date
                    dtNext = dtNext.AddDays(1)
                    'When one row is ended increment the row number (y)
                    If iDay = 6 Then
                        'Add button top location for row
                        arrButtonTopLocations.Add(cmdDateButton.Top)
                    End If
                Next
            Loop
            '-------------------------------------------------
            '    END OF CAMERA
            '--------------------------------------------------

        Catch ex As Exception
            Throw New Exception("BuildCalendar->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Moves Calendar from Build State to Working State - Simply hides 
    ''' the Calendar controls not in use
    ''' </summary>
    ''' <remarks>Along with the plug-n-play methods below the cornerstone method
    ''' of the calendar control - that actually gets the calendar working
    ''' like you think of a working calendar</remarks>
    Public Sub RefreshCalendar()
        'Datetime objects to capture dates for buttons
        Dim dtStart, dtCurrent, dtNext As Date
        'Temp integers
        Dim iDay, iCurrentButton, iRow, iLinkIndex As Int32

        ' RefreshCalendar reuses the buttons BuildCalendar made and never adds, moves or removes
        ' any. arrButtons is in row-major grid order, so index k sits at row k \ 7 and column k
        ' Mod 7. Giving the k-th date of the new month's grid to button k therefore puts every
        ' date under its weekday. Every month fits in the six rows BuildCalendar made (42
        ' buttons), and BuildCalendar must have run first, since arrButtons and arrLabels are
        ' created there.
        Try

            iCurrentButton = 0
            iLinkIndex = 0

            'If this is a calendar refresh request then don't attempt to
            'rebuild the calendar unless we were ready to build the calendar
            'which means that the developer properties are set and the form
            'has an appropriate instance of the calendar control set
            If bReadyToBuildCalendar = False Then
                ' Same gate as in BuildCalendar.
                Exit Sub
            End If

            'Get Month Number - We only need to reference this once
            'get it once here and move on
            iMonth = GetMonthNum(cbMonth.Text)
            'Get Year - We only need to reference this once
            'get it once here and move on
            iYear = cbYear.Text

            'Refresh Calendar Header Based on Existing Values
            RefreshCalendarHeader()

            'Dates based on Y = 0 to calculate for first month and increment for
            'subsequent weeks
            dtStart = New Date(iYear, iMonth, 1)

            'Find First Day of Week that contains first day of month - this is
            '"old month" equilvalent in terms of the dates Sunday - Saturday
            'which is the definition of "Week" for the control calendar
            dtCurrent = dtStart.AddDays(-dtStart.DayOfWeek)

            'Populate & Visible First Week in Next Prev Month
            For iDay = 0 To dtStart.DayOfWeek - 1 'Step 1
                'Set Existing Button Name Based on Date
                'Set Text Based on Date
                'existing one
                SetDateButtonNameAndText(arrButtons(iCurrentButton), _
                            dtCurrent, False, True)
                'Create Array List to hold link names
                iLinkIndex = AddLinksOnDate(arrPrevMonthLinks, _
                                                dtCurrent, _
                                        arrButtons(iCurrentButton), iLinkIndex)
                'Increment Temp Date
                dtCurrent = dtCurrent.AddDays(1)
                'Increment the current button so you can keep cycling through 
                'the array dimensional list
                iCurrentButton += 1
            Next

            'Populate & Visible Current Month - Based on Number of Days in Month
            iLinkIndex = 0
            'Reset Incrementing Variable
            iRow = 1
            'Iterate through all days in Month
            For iDay = 1 To Date.DaysInMonth(iYear, iMonth) 'Step 1
                'Change Temp Var for Current Month Day
                dtStart = New Date(dtStart.Year, dtStart.Month, iDay)
                'Set Existing Button Name Based on Date
                'Set Text Based on Date
                'existing one
                SetDateButtonNameAndText(arrButtons(iCurrentButton), _
                                        dtStart, True, True)
                'Create Array List to hold link names
                iLinkIndex = AddLinksOnDate(arrCurrMonthLinks, _
                                            dtStart, _
                                        arrButtons(iCurrentButton), iLinkIndex)
                'When one row is ended increment the row number (y)
                If ((dtStart.DayOfWeek + 1) Mod 7 = 0) Then
                    iRow += 1
                End If

                'Increment the current button so you can keep cycling through 
                'the array dimensional list
                iCurrentButton += 1

            Next

            'Populate & Visible Next Month
            'Change Temp Variable to Next Month
            iLinkIndex = 0
            ' dtStart is the month's last day here, left by the loop above.
            dtNext = dtStart.AddDays(1)
            For iDay = (dtStart.DayOfWeek + 1) To 6 'Step 1
                'Set Existing Button Name Based on Date
                'Set Text Based on Date
                'existing one
                SetDateButtonNameAndText(arrButtons(iCurrentButton), _
                                            dtNext, False, True)
                'Create Array List to hold link names
                iLinkIndex = AddLinksOnDate(arrNextMonthLinks, _
                                            dtNext, _
                                        arrButtons(iCurrentButton), iLinkIndex)
                'Increment Temp Date
                dtNext = dtNext.AddDays(1)

                'Increment the current button so you can keep cycling through 
                'the array dimensional list
                iCurrentButton += 1

            Next

            'Make All the Buttons Associated With Other Months Invisible
            For iDay = iCurrentButton To arrButtons.Count - 1

                'Calendar Becomes NonVisible
                arrButtons(iCurrentButton).visible = False
                ' Buttons past the new month's last row are hidden. Their old names and links stay
                ' until a later refresh gives them a date. iCurrentButton does the indexing; iDay
                ' only counts.
                iCurrentButton += 1

            Next

        Catch ex As Exception
            Throw New Exception("RefreshCalendar->" & ex.Message, ex)
        End Try

    End Sub

    '===========================================================
    '                *CalendarHeader*  
    '                ****************
    ' Initialization methods needed to get the calendar header 
    ' ready to load.  It is simply a label with the correct
    ' length Monday - Sunday and month and year information.
    '===========================================================
    ''' <summary>
    ''' Add Calendar Header - Text for each column and the month/year title - 
    ''' Can be used to change months and years if other title bar functions 
    ''' were lost somewhere
    ''' </summary>
    ''' <remarks>Correct length associated with all header labels</remarks>
    Private Sub AddCalendarHeader()

        'Temp Integer to Iterate Through Loop
        Dim iDay As Int32
        'Temp Label
        Dim lblDay, lblHeader As Label

        ' Rebuilds arrLabels. The header band runs from iButtonDistFromTop - iButtonHeight down to
        ' the first date row, split into two half-height rows: month header on top and day names
        ' below.
        Try

            'If First Build - Then Append Label Control Array List
            arrLabels = New ArrayList(8)
            '************************************************
            'NOTE:
            'All Labels That Compose the Calendar but not part of the
            'Title Bar Controls are called and named with names similar
            'to the Button Names that contain the calendar date information
            'to simplify initialization of labels and buttons.  Care should
            '**PREVENT**
            'Title Bar Controls from starting with a similar name to the
            'calendar controls other than that the name is built off of the
            'calendar control prefix.
            lblHeader = New Label
            ' This literal must keep starting with the value of sControlName, or ClearCalendar
            ' would leave the old header in place on each rebuild.
            lblHeader.Name = "WelvavelCtrlHeader"
            lblHeader.Left = iButtonDistFromLeft 'Change Button Distance From Left 
            ' With the defaults: 110 - 37.5 - 37.5 = 35, below the 21-high title bar controls at
            ' top 3.
            lblHeader.Top = iButtonDistFromTop - (iButtonHeight / 2) - (iButtonHeight / 2)
            ' iButtonHeight / 2 is a Double, and the conversion to Integer rounds half to even, so
            ' a height of 75 gives labels 38 high. The header spans seven columns, 525 wide.
            lblHeader.Size = New Size(iButtonWidth * 7, (iButtonHeight / 2))
            ' The text comes from the combos, so they must already hold a selection;
            ' FillComboBoxes provides that.
            lblHeader.Text = cbMonth.Text & ", " & cbYear.Text
            'If a preview month LinkLabel was used then this is the rare time
            'that the year will change requiring the initialization of the
            'Label control array
            lblHeader.Font = fntCalendarMonthHeaderFont
            lblHeader.ForeColor = cCalendarForeColor
            lblHeader.BackColor = cCalendarBackColor
            lblHeader.TextAlign = ContentAlignment.MiddleCenter
            'Add Label to Screen 
            Me.Controls.Add(lblHeader)
            'Add Data to Last Known Location
            arrLabels.Add(lblHeader)

            '************************************************
            '   DO NOT CROSS THIS LINE WITHOUT READING NOTE
            '************************************************
            'Add Each Day - This is Created at Current Button Left 
            For iDay = 0 To 6
                'New Label
                lblDay = New Label
                'Name
                lblDay.Name = "WelvavelCtrllbl" & iDay
                'Calculated Left
                lblDay.Left = iButtonDistFromLeft + iDay * iButtonWidth
                'Calculated Top
                lblDay.Top = iButtonDistFromTop - (iButtonHeight / 2)
                'Calculated Height and Width
                lblDay.Size = New Size(iButtonWidth, (iButtonHeight / 2))
                'Set Label Text
                Select Case iDay
                    ' Column 0 is Sunday, matching the DayOfWeek value that places the date
                    ' buttons.
                    Case 0
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Sun", "Sunday")
                    Case 1
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Mon", "Monday")
                    Case 2
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Tue", "Tuesday")
                    Case 3
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Wed", "Wednesday")
                    Case 4
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Thu", "Thursday")
                    Case 5
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Fri", "Friday")
                    Case 6
                        lblDay.Text = IIf(bShowAbbreviatedDays, "Sat", "Saturday")

                End Select
                'Set Label ForeColor
                lblDay.ForeColor = cCalendarForeColor
                'Set Label Font
                lblDay.Font = fntCalendarDayHeaderFont
                'Set Label BackColor
                lblDay.BackColor = CalendarBackColor
                'Set Label Text Alignment
                lblDay.TextAlign = ContentAlignment.MiddleCenter
                'Add Label to Screen
                Me.Controls.Add(lblDay)
                'Add label to Label Control Array
                arrLabels.Add(lblDay)
            Next

            'If They don't want the titlebar control and they want to change
            'months then provide them with the "Month Change LinkLabels"
            'in the Calendar Header Label
            If bShowTitleBar = False And bShowChangeMonthLinks Then
                'Add Change Month LinkLabels to the Left and Right of the Month
                'and Year Title
                AddChangeMonthLinksToHeader(lblHeader)
            End If

        Catch ex As Exception
            Throw New Exception("frmCalendar.AddCalendarHeader->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Used for updating purposes: When calandar is still valid - 
    ''' then make sure the labels match - the label is really the only
    ''' thing that changes location in the camera - you never add 
    ''' anything to the control
    ''' </summary>
    ''' <remarks>Label Data gets updated - Always Label(0)</remarks>
    Private Sub RefreshCalendarHeader()

        ' arrLabels(0) is the month header from AddCalendarHeader. Before the first BuildCalendar,
        ' arrLabels is Nothing and this throws.
        Try

            'Make sure the Monthyear header is set correctly
            arrLabels(0).text = cbMonth.Text & ", " & cbYear.Text

        Catch ex As Exception
            Throw New Exception("frmCalendar.RefreshCalendarHeader->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Set Calendar Properties and Data Associated with Buttons - Regardless 
    ''' of whether a button needs to be built in the camera or a button needs to 
    ''' come into view for the first time
    ''' </summary>
    ''' <param name="cmdDateButton"></param>
    ''' <param name="dt"></param>
    ''' <param name="bCurrentMonth"></param>
    ''' <param name="bIsVisible"></param>
    ''' <remarks>Data - Always</remarks>
    Private Sub SetDateButtonNameAndText(ByRef cmdDateButton As Button, _
                                     ByVal dt As Date, _
                                     ByVal bCurrentMonth As Boolean, _
                                     ByVal bIsVisible As Boolean)

        ' The name is sControlName followed by the date's Ticks. cmdDateButton_Click parses that
        ' number back into the date, and ClearCalendar uses the prefix to find the button.
        ' Renaming on each refresh is what makes a reused button report its new date. Colors and
        ' fonts come from the current property values, so changes to them show at the next
        ' RefreshCalendar.
        Try

            'Set Name and Text
            cmdDateButton.Name = sControlName & dt.Ticks
            cmdDateButton.Text = dt.Day()
            cmdDateButton.ForeColor = IIf(bCurrentMonth, cCurrentMonthDateColor, cPrevNextMonthDateColor)
            'Set Date Button Font to Bold if Current Month Display
            cmdDateButton.Font = IIf(bCurrentMonth, fntCurrentMonthDateFont, fntPrevNextMonthDateFont)
            'Set Button Visibility - if Hiding a Button to be Used Later
            cmdDateButton.Visible = bIsVisible
        Catch ex As Exception
            Throw New Exception("SetDateButtonNameAndText->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Adds Previous and Next Month Links to the Calendar Header if you do not
    ''' plan on showing the title bar.  These links can be used to give the user 
    ''' the ability to preview a change in months without initiating a calendar
    ''' refresh.  They simply expand the Month title in an effort to give the user
    ''' the impression the label Previous Month<-CurrentMonthYear->NextMonth
    ''' with "<" and ">" being links that the appropriate lables.
    ''' </summary>
    ''' <param name="lblHeader"></param>
    ''' <remarks>Use wisdom grasshopper may smack</remarks>
    Private Sub AddChangeMonthLinksToHeader(ByRef lblHeader As Label)

        Dim lnkChangeMonth As New LinkLabel

        'There will be four Link Labels - they will turn into "<<", "<", ">", ">>" links
        'they will allow the user to look back and forth a month and a year with out
        'refreshing the control
        Try
            ' The four LinkLabels are children of the header label, so Top 0 is the header's top
            ' and they are removed with it. They reuse the title bar click handlers, which work
            ' from the hidden combo boxes. With the defaults each is 16 * 3 = 48 wide and 38 high,
            ' with lefts of 3, 51, 525 - 102 = 423 and 525 - 51 = 474.
            For i As Int32 = 1 To 4
                'Instantiate
                lnkChangeMonth = New LinkLabel
                'Initialize Size
                lnkChangeMonth.Top = 0
                lnkChangeMonth.Size = New Size(fntCalendarMonthHeaderFont.Size * 3, iButtonHeight / 2)
                lnkChangeMonth.TextAlign = ContentAlignment.MiddleCenter
                lnkChangeMonth.Enabled = bCalendarEnabled
                'Initialize Font
                lnkChangeMonth.Font = fntCalendarMonthHeaderFont
                'Initialize Colors
                lnkChangeMonth.LinkColor = CalendarForeColor
                ' All four link colors equal CalendarForeColor, so the links keep one color when
                ' visited, pressed or disabled.
                lnkChangeMonth.VisitedLinkColor = CalendarForeColor
                lnkChangeMonth.ActiveLinkColor = CalendarForeColor
                lnkChangeMonth.DisabledLinkColor = CalendarForeColor
                'Initialize Left, text, name and Click Event
                Select Case i
                    Case 1
                        lnkChangeMonth.Left = iButtonDistFromLeft
                        lnkChangeMonth.Name = sControlName & "PrevYear"
                        lnkChangeMonth.Text = "<<"
                        AddHandler lnkChangeMonth.Click, AddressOf cmdPrevYear_Click
                    Case 2
                        lnkChangeMonth.Left = lnkChangeMonth.Width + iButtonDistFromLeft
                        lnkChangeMonth.Name = sControlName & "PrevMonth"
                        lnkChangeMonth.Text = "<"
                        AddHandler lnkChangeMonth.Click, AddressOf cmdPrevMonth_Click
                    Case 3
                        lnkChangeMonth.Left = lblHeader.Width - _
                                (lnkChangeMonth.Width + iButtonDistFromLeft) * 2
                        lnkChangeMonth.Name = sControlName & "NextMonth"
                        lnkChangeMonth.Text = ">"
                        AddHandler lnkChangeMonth.Click, AddressOf cmdNextMonth_Click
                    Case 4
                        lnkChangeMonth.Left = lblHeader.Width - _
                                (lnkChangeMonth.Width + iButtonDistFromLeft)
                        lnkChangeMonth.Name = sControlName & "NextYear"
                        lnkChangeMonth.Text = ">>"
                        AddHandler lnkChangeMonth.Click, AddressOf cmdNextYear_Click
                End Select
                'Add to Label Header
                lblHeader.Controls.Add(lnkChangeMonth)
            Next


        Catch ex As Exception
            Throw New Exception("AddChangeMonthLinksToHeader->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Clear Calendar by Removing All Buttons and Labels From Control 
    ''' Allowing You to Pick Through Them Visually and Add Those you Want -
    ''' This method will not remvoe header labels or links on change 
    ''' month/year labels and gives you the ability to add your own inherited 
    ''' controls if you don't want to use the calendar control label or buttons 
    ''' ScreenClass
    ''' </summary>
    ''' <remarks>Not Data - Label Visible</remarks>
    Private Sub ClearCalendar()

        'Create Array of Objects to Hold Existing Controls Objects to
        'Then Iterate Through the List and Remove All Buttons and Labels
        Dim ctrlChildControls() As Control = Nothing
        Dim iArrayIndexIterate As Int32

        ' Only direct children whose Name starts with sControlName are removed: the date buttons
        ' and the header and day labels. Link labels are children of those and go with them. The
        ' title bar controls stay because their names lack the prefix. Children are copied into an
        ' array first so that removals do not shift the indexes being read; the array stays
        ' Nothing when there are no children, which is checked below.
        Try
            'Set the iArrayIndex equal to the last control index
            iArrayIndexIterate = Me.Controls.Count
            'Iterate through all items in the calendar control
            'and add them to the array list called arrChildControls
            For iArrayIndex As Int32 = 0 To iArrayIndexIterate - 1 'Step 1
                'Redimension Array to Add Label
                ReDim Preserve ctrlChildControls(0 To iArrayIndex)
                'Read in Control (Label) and Increment Index
                ctrlChildControls(iArrayIndex) = Me.Controls.Item(iArrayIndex)
            Next

            'Only iterate through and remove the controls in the list if 
            'there are controls in the list
            If Not ctrlChildControls Is Nothing Then
                'Cycle through them all and make any control with the WelvavelCtrl
                'prefix which both identifies the label/button names and all
                'properly laballed buttons as those controls to remove from
                'the calendar control
                For iArrayIndex As Int32 = 0 To ctrlChildControls.Length - 1 'Step 1
                    'If control was a calendar control remove it from the array
                    If Mid(ctrlChildControls(iArrayIndex).Name, 1, sControlName.Length) = sControlName Then
                        'Remove both the buttons and labels with the sControlName prefix
                        Me.Controls.Remove(ctrlChildControls(iArrayIndex))
                    End If
                Next
            End If

        Catch ex As Exception
            Throw New Exception("ClearCalendar->" & ex.Message, ex)
        End Try

    End Sub

    '============================================================================
    '                   *Developer Interface Methods*  
    '                   ******************************
    ' Initialization methods needed to initialize the control.
    '============================================================================

    ''' <summary>
    ''' Sets date boundaries for year combo box and uses todays
    ''' date as reference point.  From there you can set the boundaries
    ''' on the number of years before and the number of years in the
    ''' future.
    ''' </summary>
    ''' <remarks>Called immediately before initial BuildCalendar()
    ''' initialization</remarks>
    Private Sub FillComboBoxes()

        'Set temporary Integer
        Dim iYear As Int32
        'After filling Calendar Month and Year - Set the current month in
        'button viewing area

        Try

            'Clear Both Fields (if repopulating links)
            cbYear.Items.Clear()
            ' Clearing first lets LoadControl run again without duplicating items.
            cbMonth.Items.Clear()

            'Fill Year ComboBox
            For iYear = iFirstYear To (Today.Year + iNumberOfYearsInFuture) 'Step 1
                ' Years are added as Int32 items. SetYearInComboBox and the month buttons find
                ' them with IndexOf on an Int32, which would not match a String item. The range is
                ' inclusive: with today in year Y it holds FirstYear through Y +
                ' NumberOfYearsInFuture, Y - 1995 + 26 items with the defaults.
                cbYear.Items.Add(iYear)
            Next

            'Populate Month names (While is 1st so little faster)
            For iMonth As Int32 = 1 To 12 'Step 1
                ' Names come from GetMonthName so that GetMonthNum maps the selected text back to
                ' 1 to 12.
                cbMonth.Items.Add(GetMonthName(iMonth))
            Next

            'Set Combo Text
            'Set to True with the set 
            bReadyToBuildCalendar = False
            ' Me. is needed because the local iYear hides the field. The flag is cleared first
            ' because selecting the year raises cbYear_SelectedIndexChanged before the month is
            ' selected. With the flag True, that handler would store GetMonthNum of the month box
            ' with no selection, which maps to 1 like any non-month text, over iMonth before the
            ' next line reads it. This matters on a second LoadControl, when the flag is already
            ' True.
            SetYearInComboBox(Me.iYear)
            SetMonthInComboBox(Me.iMonth)
            ' From here BuildCalendar and RefreshCalendar run, and the combo handlers copy
            ' selections into iYear and iMonth. If the stored year is outside the listed range,
            ' the year box is left without a selection.
            bReadyToBuildCalendar = True

        Catch ex As Exception
            Throw New Exception("frmCalendar.FillComboBoxes->" & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Set the year in the year combo box
    ''' </summary>
    ''' <param name="iYear"></param>
    ''' <remarks></remarks>
    Private Sub SetYearInComboBox(ByVal iYear As Int32)

        Try

            ' A year not in the list leaves the selection unchanged and raises no event.
            If cbYear.Items.IndexOf(iYear) <> -1 Then
                'Set Current Year
                cbYear.SelectedIndex = cbYear.Items.IndexOf(iYear)
            End If
        Catch ex As Exception
            Throw New Exception("frmCalendar.SetYearInComboBox->" & ex.Message, ex)
        End Try

    End Sub


    ''' <summary>
    ''' Set the month in the month combo box
    ''' </summary>
    ''' <param name="iMonth"></param>
    ''' <remarks></remarks>
    Private Sub SetMonthInComboBox(ByVal iMonth As Int32)

        Try

            If cbMonth.Items.IndexOf(GetMonthName(iMonth)) <> -1 Then
                cbMonth.SelectedIndex = cbMonth.Items.IndexOf(GetMonthName(iMonth))
            End If
        Catch ex As Exception
            Throw New Exception("frmCalendar.SetMonthInComboBox->" & ex.Message, ex)
        End Try

    End Sub


    '==========================================================
    '               *Buttons and Mouse Events*  
    '               **************************
    ' This is where the magic happens - this is the reason 
    ' all of the congelomerate of mediocre code before and after
    ' is written.  These methods above all others MAKE the 
    ' calendar work
    '===========================================================

    ''' <summary>
    ''' Change Visible Data Based on Selected Item in Combobox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cbMonth_SelectedIndexChanged(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles _
                                    cbMonth.SelectedIndexChanged

        ' Neither combo handler redraws the grid. They only store the selection, once the flag is
        ' set, and raise the event, so the host has to call RefreshCalendar or BuildCalendar. The
        ' event is raised even while the flag is False, as during FillComboBoxes. Any exception
        ' here is dropped and no event is raised.
        Try

            'Only Do Something Based on Change if New Year or Month is Different
            'Than Last
            If bReadyToBuildCalendar Then
                'Change Year Month First as They will be called multiple times
                iYear = cbYear.SelectedItem
                ' The Int32 selection is stored as text in the String fields.
                iMonth = GetMonthNum(cbMonth.Text)
            End If
            'Raise Month Changed Event with New Month 
            RaiseEvent MonthChanged(cbMonth.SelectedItem, GetMonthNum(cbMonth.Text), cbYear.SelectedItem)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Change Visible Data Based on Selected Item in Combobox
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cbYear_SelectedIndexChanged(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs) Handles _
                                    cbYear.SelectedIndexChanged
        ' Same pattern as the month handler, raising YearChanged instead.
        Try
            'Only Do Something Based on Change if New Year or Month is Different
            'Than Last
            If bReadyToBuildCalendar Then
                'Change Year Month First as They will be called multiple times
                iYear = cbYear.SelectedItem
                iMonth = GetMonthNum(cbMonth.Text)
            End If
            'Raise Year Changed Event with New Year
            RaiseEvent YearChanged(cbMonth.SelectedItem, GetMonthNum(cbMonth.Text), cbYear.SelectedItem)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Change Previous Year
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdPrevYear_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdPrevYear.Click

        Try
            'Create "Old Month" and "New Month Object"
            Dim dtCurrent, dtNew As Date
            dtCurrent = New Date(cbYear.Text, GetMonthNum(cbMonth.Text), 1)
            'Change Year to Previous
            dtNew = dtCurrent.AddYears(-1)
            ' A year outside the list is ignored, so "<<" does nothing in FirstYear. The month
            ' stays selected, so only YearChanged is raised.
            SetYearInComboBox(dtNew.Year)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Change Previous Month
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdPrevMonth_Click(ByVal sender As System.Object, _
                ByVal e As System.EventArgs) Handles cmdPrevMonth.Click

        Try
            'Create "Old Month" and "New Month Object"
            Dim dtCurrent, dtNew As Date
            ' Built on the 1st, so AddMonths never lands on a clamped day.
            dtCurrent = New Date(cbYear.Text, GetMonthNum(cbMonth.Text), 1)
            dtNew = dtCurrent.AddMonths(-1) 'Add Previous Month
            ' If the target year is not in the list nothing changes, so navigation stops at
            ' January of FirstYear and at December of the last listed year.
            If cbYear.Items.IndexOf(dtNew.Year) <> -1 Then
                'Set Previous Month
                SetMonthInComboBox(dtNew.Month)
                'Only change year in combo box if this is the next month
                'in which case the year does need to increment - we must be
                'in the same year if it doesn't need to be incremented the 
                'same
                If dtCurrent.Year <> dtNew.Year Then
                    ' Crossing a year sets the month first and the year second, and each set
                    ' raises its own event. Going back from January of year Y raises
                    ' MonthChanged("December", 12, Y) and then YearChanged("December", 12, Y - 1),
                    ' so a handler of MonthChanged alone still sees the old year.
                    SetYearInComboBox(dtNew.Year)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Change Next Month
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdNextMonth_Click(ByVal sender As System.Object, _
            ByVal e As System.EventArgs) Handles cmdNextMonth.Click

        Try
            'Create "Old Month" and "New Month Object"
            Dim dtCurrent, dtNew As Date
            dtCurrent = New Date(cbYear.Text, GetMonthNum(cbMonth.Text), 1)
            dtNew = dtCurrent.AddMonths(1) 'Add Next Month
            If cbYear.Items.IndexOf(dtNew.Year) <> -1 Then
                'Set Next Month
                SetMonthInComboBox(dtNew.Month)
                'Only change year in combo box if this is the next month
                'in which case the year does need to increment - we must be
                'in the same year if it doesn't need to be incremented the 
                'same
                If dtCurrent.Year <> dtNew.Year Then
                    ' Going forward from December of year Y raises MonthChanged("January", 1, Y)
                    ' and then YearChanged("January", 1, Y + 1).
                    SetYearInComboBox(dtNew.Year)
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Change Next Year
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdNextYear_Click(ByVal sender As System.Object, _
                        ByVal e As System.EventArgs) Handles cmdNextYear.Click

        Try
            'Create "Old Month" and "New Month Object"
            Dim dtCurrent, dtNew As Date
            dtCurrent = New Date(cbYear.Text, GetMonthNum(cbMonth.Text), 1)
            'Change Year to Next
            dtNew = dtCurrent.AddYears(1)
            ' Likewise, ">>" does nothing in the last listed year.
            SetYearInComboBox(dtNew.Year)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Set Links Label Array Based on Currently Refreshed Button
    ''' </summary>
    ''' <param name="arrMonthLinks"></param>
    ''' <param name="dtCurrentMonth"></param>
    ''' <param name="cmdDateButton"></param>
    ''' <remarks></remarks>
    Private Function AddLinksOnDate(ByRef arrMonthLinks As ArrayList, _
                                    ByVal dtCurrentMonth As Date, _
                                    ByRef cmdDateButton As Button, _
                                    Optional ByVal iStartAtLinkArrayIndex As Int32 = 0) As Int32

        Dim arrControls As ArrayList
        Dim ctrlControl As Control
        'Temporary datetime object to compare button date
        Dim dtLinkDate As Date
        'Temporary iterator and info placeholders
        Dim iInfoIterator, iLoopIncrement, iLink As Int32
        'Temporary object to read in links' infor
        Dim lnkLinkData As New clsMonthLinkData
        'Temporary label to put link info in
        Dim lblLink As Label

        ' Each call first removes every child control of the button. It then adds one label for
        ' each entry whose LinkDate equals the cell date, stacked from iLinkDistFromTop, at most
        ' iNumLinksOnDate of them; further entries on that date are skipped. The comparison
        ' includes the time of day, and cell dates are always at midnight, so an entry with a time
        ' part never shows.
        Try

            'Initialize Loop Increment and Index
            iLoopIncrement = 0
            iLink = 0
            'This section currently clears the entire collection of any 
            'controls associated with the button - simple refersh
            'means and the first build methods reason for existing
            'Existing Controls Array
            arrControls = New ArrayList
            ' The controls are copied to a list first, because removing them inside the For Each
            ' over cmdDateButton.Controls would change the collection being enumerated.
            For Each ctrlControl In cmdDateButton.Controls
                arrControls.Add(ctrlControl)
            Next
            'Remove Each Button
            For z As Int32 = 0 To arrControls.Count - 1
                cmdDateButton.Controls.Remove(arrControls(z))
            Next
            arrControls = Nothing

            'Set ButtonBackColor Property
            cmdDateButton.BackColor = Color.Transparent

            'If the Links Array isn't nothing then add all
            'links based on stuff
            If Not arrMonthLinks Is Nothing Then
                'Iterate Through Existing Link Array Add IF Apt
                For iLinkIndex As Int32 = iStartAtLinkArrayIndex To arrMonthLinks.Count - 1
                    'Add Exercise Items
                    lnkLinkData = arrMonthLinks(iLinkIndex)
                    'Get First Link Date
                    dtLinkDate = lnkLinkData.LinkDate
                    'If Link Date is Same as Current Month Date then 
                    'Add Link 
                    'which in this app you can actually have, dependign on your
                    'data structure hundreds of results, objects, whatever
                    'on a single date as you iterate through a data structure
                    'CHANGED CODE 07/08/10 - Make Sure Number of Links is
                    'Not Exceeded
                    If dtLinkDate = dtCurrentMonth And iInfoIterator < iNumLinksOnDate Then
                        'Initialize Label Name Based on Link ID
                        lblLink = New Label
                        ' The label name is sControlName followed by LinkID. lnkExercise_Click
                        ' strips the prefix to recover the ID, so LinkID must become text that
                        ' converts back to an Integer.
                        lblLink.Name = sControlName & lnkLinkData.LinkID
                        'Initialize Label
                        lblLink.Left = iLinkDistFromLeft
                        ' With the defaults the labels sit at 15, 30 and 45 inside a 75-high
                        ' button. Each is 15 high and 68 wide, since LoadControl sets iLinkWidth
                        ' to ButtonWidth - 7.
                        lblLink.Top = iLinkDistFromTop + iLinkHeight * iInfoIterator
                        lblLink.Size = New Size(iLinkWidth, iLinkHeight)
                        lblLink.Text = lnkLinkData.LinkText
                        lblLink.Font = fntLinkFont
                        'Link Color Dependent on Linkdata link type color
                        'and type of calendar to be displayed - weight workout
                        lblLink.ForeColor = lnkLinkData.LinkColor
                        lblLink.TextAlign = ContentAlignment.MiddleCenter
                        lblLink.BackColor = Color.Transparent
                        'Add Button Click Event
                        AddHandler lblLink.Click, AddressOf lnkExercise_Click
                        'Add Label to Screen
                        cmdDateButton.Controls.Add(lblLink)
                        'Increment Loop Increment Offset for next
                        'link physical placement
                        iInfoIterator += 1
                        'Set Button Background Color if Linkdata has
                        'attribute set
                        If lnkLinkData.ButtonColor <> Nothing Then
                            ' The button color follows the last label placed on the date. An entry
                            ' with a ButtonColor sets it, and a later entry on the same date whose
                            ' ButtonColor is Nothing puts it back to Transparent.
                            cmdDateButton.BackColor = lnkLinkData.ButtonColor
                        Else
                            'Set Color back to transparent otherwise
                            cmdDateButton.BackColor = Color.Transparent
                        End If
                    End If
                    'If the datetime then becomes greater then terminate the
                    'sequencing control because you are potentially not
                    'sure there aren't links that come later in the dimensional
                    'array list
                    If dtLinkDate > dtCurrentMonth Then
                        ' The scan starts at iStartAtLinkArrayIndex and stops at the first entry
                        ' dated after the cell; that index is returned so the next cell resumes
                        ' there. If no later entry exists, 0 is returned and the next cell scans
                        ' from the start. This relies on each list being in ascending LinkDate
                        ' order, because an entry placed after a later-dated one is not shown on
                        ' its date.
                        iLink = iLinkIndex
                        'Exit the For next
                        Exit For
                    End If
                Next
            End If

            'Return Link Index
            AddLinksOnDate = iLink
        Catch ex As Exception
            Throw New Exception("ctrlCalendar.AddLinksOnDate->" & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Does If Click Events
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub cmdDateButton_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)

        Dim cmdButtonClicked As New Button
        Dim dtDate As Date

        Try

            cmdButtonClicked = sender
            ' Everything after the prefix is the Ticks written by SetDateButtonNameAndText. A
            ' conversion error is dropped and no DateSelected is raised.
            dtDate = New Date(CLng(Mid(cmdButtonClicked.Name, sControlName.Length + 1)))
            'Raise DateSelected Event with New Date Object
            RaiseEvent DateSelected(dtDate)

        Catch ex As Exception
            'Don't Care - Keep Going - Don't Want to Stop Calendar Here
            'May want to do something besides doing nothing here though
        End Try

    End Sub

    ''' <summary>
    ''' Refresh Links on Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub lnkExercise_Click(ByVal sender As System.Object, _
                                    ByVal e As System.EventArgs)

        Dim lnkButtonClicked As New Label

        Try

            ' The name suffix is the LinkID text. It is converted to Integer when passed to
            ' LinkSelected, and a failure drops the click without raising the event.
            lnkButtonClicked = sender
            'Raise LinkSelected Event with New Link ID Integer Variable
            RaiseEvent LinkSelected(Mid(lnkButtonClicked.Name, sControlName.Length + 1))

        Catch ex As Exception
            'Don't Care - Keep Going - Don't Want to Stop Calendar Here
            'May want to do something besides doing nothing here though
        End Try

    End Sub

    '===========================================================
    '                 *Date Standardization*  
    '                 *********************
    '        Determine Number from Month and Vice Versa
    '===========================================================

    ''' <summary>
    ''' Make Month Names Standard for the Calendar Control
    ''' </summary>
    ''' <param name="iMonthNum"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMonthName(ByVal iMonthNum As Int32) As String

        Try
            Select Case iMonthNum
                Case 1
                    Return "January"
                Case 2
                    Return "February"
                Case 3
                    Return "March"
                Case 4
                    Return "April"
                Case 5
                    Return "May"
                Case 6
                    Return "June"
                Case 7
                    Return "July"
                Case 8
                    Return "August"
                Case 9
                    Return "September"
                Case 10
                    Return "October"
                Case 11
                    Return "November"
                Case 12
                    Return "December"
                Case Else
                    ' 0, 13 or any other number gives "January", so SetMonthInComboBox always
                    ' selects some month.
                    Return "January"
            End Select

        Catch ex As Exception
            Throw New Exception("GetMonthName->" & ex.Message, ex)
        End Try

    End Function

    ''' <summary>
    ''' Do the Opposite of the Get Month Name Function - provide
    ''' the month as an integer by the given month name
    ''' </summary>
    ''' <param name="sMonthName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetMonthNum(ByVal sMonthName As String) As Int32

        Try

            Select Case sMonthName
                Case "January"
                    Return 1
                Case "February"
                    Return 2
                Case "March"
                    Return 3
                Case "April"
                    Return 4
                Case "May"
                    Return 5
                Case "June"
                    Return 6
                Case "July"
                    Return 7
                Case "August"
                    Return 8
                Case "September"
                    Return 9
                Case "October"
                    Return 10
                Case "November"
                    Return 11
                Case "December"
                    Return 12
                Case Else
                    ' Any text other than the twelve names GetMonthName returns maps to 1.
                    Return 1
            End Select

        Catch ex As Exception
            Throw New Exception("GetMonthName->" & ex.Message, ex)
        End Try

    End Function


    '////////////////////////////////////////////////////////////////////
    '   **********************************************************
    '                   PROPERTY INTERFACE
    '   **********************************************************
    '\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\\

    ''' <summary>
    ''' These variables are used to initalize the properties
    ''' of the Calendar Control with the proper Variables during
    ''' the build calendar initialization process
    ''' </summary>
    ''' <remarks>Used in both FillCalendar() and BuildCalendar()
    ''' Initialization Methods</remarks>
    '***********************************************************
    '*
    '*       CALENDAR TITLE BAR CONTROL
    '*       This is what the user interacts with for set
    '*       up and refering and changing calendar appearance
    '*       and layout.
    '*
    '***********************************************************

    ''' <summary>
    ''' Title Bar - Calendar Title Text
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CalendarTitle() As String
        '*************************************
        'THIS PROPERTY SHOULD ALWAYS BE SET***
        '*************************************
        Get
            'Should always show what the current
            'calendar date is in the calendar titlebar
            CalendarTitle = lblCalendarTitle.Text
        End Get
        Set(ByVal Value As String)
            lblCalendarTitle.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Set the Titlebar Label Font
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>Allows you to change the font of the
    ''' titlebar control</remarks>
    Public Property CalendarTitleFont() As Font
        Get
            CalendarTitleFont = lblCalendarTitle.Font
        End Get
        Set(ByVal Value As Font)
            lblCalendarTitle.Font = Value
        End Set
    End Property

    '************************************************************
    '*
    '*         CALENDAR BACKCOLOR
    '*         This is kind of weird because - apparently VB.Net
    '*         understands that the calendar controls' Me.BackColor
    '*         property doesn't work very well if that is used for
    '*         anything else - so you basically set back color to
    '*         create a watermark 
    '*         NOTE: AT THE END OF THE CALENDAR INITIALIZATION ADD:
    '*         Me.BackColor = CalendarBackColor
    '*         AT THE END FOR SAKES OF THE WORLD
    '*
    '***********************************************************
    ''' <summary>
    ''' Set Both Backcolor and Watermark Color of Label Header
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property CalendarBackColor() As Color
        Get
            CalendarBackColor = cCalendarBackColor
        End Get
        Set(ByVal Value As Color)
            ' Stored for the header and day labels made at the next BuildCalendar. On the title
            ' bar label it becomes the text color, while CalendarForeColor becomes that label's
            ' background.
            cCalendarBackColor = Value
            'Can Set watermark so this controls the overall background
            'color which will create a speckled effect for all of the
            'invisible calendar label areas
            lblCalendarTitle.ForeColor = Value
        End Set
    End Property

    '************************************************************
    '*
    '*         CALENDAR FORECOLOR
    '*         Should be same as the Label Header background color
    '*         Make sure to thin about it
    '*
    '*
    '***********************************************************
    Public Property CalendarForeColor() As Color
        Get
            CalendarForeColor = cCalendarForeColor
        End Get
        Set(ByVal Value As Color)
            ' Stored for the header and day labels made at the next BuildCalendar and for the
            ' change-month links. The title bar label takes it as background.
            cCalendarForeColor = Value
            'Can Set watermark so this controls the overall background
            'color which will create a speckled effect for all of the
            'invisible calendar label areas
            lblCalendarTitle.BackColor = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         CURRENT MONTH DATE COLOR
    '*         This is the color that the Date Numerical Text will
    '*         when the date is within the current month
    '*
    '*
    '*
    '***********************************************************
    Public Property CurrentMonthDateColor() As Color
        Get
            CurrentMonthDateColor = cCurrentMonthDateColor
        End Get
        Set(ByVal Value As Color)
            ' Read by SetDateButtonNameAndText, so it applies from the next RefreshCalendar or
            ' BuildCalendar.
            cCurrentMonthDateColor = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         PREVIOUS/NEXT MONTH DATE COLOR
    '*         This is the color that the Date Numerical Text will
    '*         when the date is within the previous or next month
    '*
    '*
    '*
    '***********************************************************
    Public Property PrevNextMonthDateColor() As Color
        Get
            PrevNextMonthDateColor = cPrevNextMonthDateColor
        End Get
        Set(ByVal Value As Color)
            ' Read by SetDateButtonNameAndText, so it applies from the next RefreshCalendar or
            ' BuildCalendar.
            cPrevNextMonthDateColor = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         LINK FONT
    '*         The font associated with the Links associated
    '*         with buttons - you choose what that means
    '*
    '*
    '*
    '***********************************************************
    Public Property LinkFont() As Font
        Get
            LinkFont = fntLinkFont
        End Get
        Set(ByVal Value As Font)
            ' Read by AddLinksOnDate on every build and refresh.
            fntLinkFont = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         CALENDAR HEADER FONT - LARGE
    '*         The individual label font used at row -1 for 
    '*         the day of the week labels in the calendar
    '*
    '*
    '***********************************************************
    Public Property CalendarMonthHeaderFont() As Font
        Get
            CalendarMonthHeaderFont = fntCalendarMonthHeaderFont
        End Get
        Set(ByVal Value As Font)
            ' Used by the month header and the change-month links at the next BuildCalendar. The
            ' links' width is three times its Size.
            fntCalendarMonthHeaderFont = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         CALENDAR HEADER FONT  - SMALL
    '*         The individual label font used at row -1 for 
    '*         the day of the week labels in the calendar
    '*
    '*
    '***********************************************************
    Public Property CalendarDayHeaderFont() As Font
        Get
            CalendarDayHeaderFont = fntCalendarDayHeaderFont
        End Get
        Set(ByVal Value As Font)
            ' Applies at the next BuildCalendar.
            fntCalendarDayHeaderFont = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         CURRENT MONTH DATE FONT
    '*         The font used for all dates in the 
    '*         Current Month - Dependent on Showing or Not Showing
    '*         the Prev and Next Months this could mean from 28 - 31
    '*
    '***********************************************************
    Public Property CurrentMonthDateFont() As Font
        Get
            CurrentMonthDateFont = fntCurrentMonthDateFont
        End Get
        Set(ByVal Value As Font)
            ' Used for the month's days by SetDateButtonNameAndText and again by BuildCalendar.
            fntCurrentMonthDateFont = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         PREVIOUS/NEXT MONTH DATE FONT
    '*         The font used for all dates in the 
    '*         Previous and Next Months - Dependent on Showing 
    '*         or Not Showing - 14 Total if Not Showing
    '**********************************************************
    Public Property PrevNextMonthDateFont() As Font
        Get
            PrevNextMonthDateFont = fntPrevNextMonthDateFont
        End Get
        Set(ByVal Value As Font)
            fntPrevNextMonthDateFont = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         IF TRUE THEN SHOW THE TITLE BAR - CALENDAR
    '*         Determines whether or not to show the calendar
    '*         title bar - You have certain other "preview" 
    '*         functionality within the calendar header that may
    '*         have you wish to choose showing by choosing to not
    '************************************************************
    Public Property ShowTitleBar() As Boolean
        Get
            ShowTitleBar = bShowTitleBar
        End Get
        Set(ByVal Value As Boolean)
            ' Takes effect at the next LoadControl, which also moves the grid: iButtonDistFromTop
            ' becomes ButtonHeight + 35 when True and ButtonHeight when False. BuildCalendar must
            ' follow.
            bShowTitleBar = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         IF TRUE THEN Show the title in Titlebar - Calendar
    '***********************************************************
    Public Property ShowTitle() As Boolean
        Get
            ShowTitle = bShowTitle
        End Get
        Set(ByVal Value As Boolean)
            ' The title shows only while the title bar is also shown.
            bShowTitle = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         IF TRUE THEN SHOW THE TITLE BAR - CALENDAR
    '*         Determines whether or not to show the calendar
    '*         title bar - You have certain other "preview" 
    '*         functionality within the calendar header that may
    '*         have you wish to choose showing by choosing to not
    '************************************************************
    Public Property ShowChangeMonthLinks() As Boolean
        Get
            ShowChangeMonthLinks = bShowChangeMonthLinks
        End Get
        Set(ByVal Value As Boolean)
            ' Used only when ShowTitleBar is False, at the next BuildCalendar.
            bShowChangeMonthLinks = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         BUTTON WIDTH
    '*         The Width of the date buttons.
    '*         Going with the normal
    '***********************************************************
    Public Property ButtonWidth() As Int32
        Get
            ButtonWidth = iButtonWidth
        End Get
        Set(ByVal Value As Int32)
            ' LoadControl derives the control width and the link width (ButtonWidth - 7) from it.
            iButtonWidth = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         BUTTON HEIGHT
    '*         The Height of the date buttons.
    '*         Square - Got to love it for a calendar
    '************************************************************
    Public Property ButtonHeight() As Int32
        Get
            ButtonHeight = iButtonHeight
        End Get
        Set(ByVal Value As Int32)
            ' Also sets the header band, whose two rows are each half of it, and LoadControl
            ' recomputes iButtonDistFromTop from it.
            iButtonHeight = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         BUTTON DISTANCE FROM LEFT
    '*         Testing shows that for some reason there is some
    '*         weird arrangement where buttons are shifted to the
    '*         right by some number of pixels.  This property 
    '*         accounts for that - To The TOP of the LEFT column
    '*         Distance From Left to Number
    '***********************************************************
    Public Property ButtonDistFromLeft() As Int32
        Get
            ButtonDistFromLeft = iButtonDistFromLeft
        End Get
        Set(ByVal Value As Int32)
            ' Left margin of the grid; the control width includes it twice.
            iButtonDistFromLeft = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         LINK HEIGHT
    '*         The Height of the date buttons Links - determines
    '*         how many links can fit on a date without draw over
    '************************************************************
    Public Property LinkHeight() As Int32
        Get
            LinkHeight = iLinkHeight
        End Get
        Set(ByVal Value As Int32)
            iLinkHeight = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         LINK DISTANCE FROM TOP
    '*         The Top of the date Link in relation to the 
    '*         Date Number
    '***********************************************************
    Public Property LinkDistFromTop() As Int32
        Get
            LinkDistFromTop = iLinkDistFromTop
        End Get
        Set(ByVal Value As Int32)
            iLinkDistFromTop = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         LINK DISTANCE FROM LEFT
    '*         There are slight differences in the left offset 
    '*         found between horizontal and vertical appearance 
    '*         (think the horizontal scroll bar in most Windows 
    '*         find when you maximize a window) So this allows 
    '*         you to set a minimal offset for links
    '***********************************************************
    Public Property LinkDistFromLeft() As Int32
        Get
            LinkDistFromLeft = iLinkDistFromLeft
        End Get
        Set(ByVal Value As Int32)
            iLinkDistFromLeft = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         NUMBER OF LINKS ON DATE
    '*         The Number of Links Displayed on a Date Cell -
    '*         any additional links added to the Links Collection
    '*         will not show - you may want to do something
    '*         about this please do and set the frmMain icon to 
    '*         checked resource
    '***********************************************************
    Public Property NumLinksOnDate() As Int32
        Get
            NumLinksOnDate = iNumLinksOnDate
        End Get
        Set(ByVal Value As Int32)
            ' Entries beyond this count on one date are not shown. LinkDistFromTop plus LinkHeight
            ' times this count should stay within ButtonHeight for the labels to fit in the
            ' button: 15 + 15 * 3 = 60 with the defaults.
            iNumLinksOnDate = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         SHOW DAYS ABBREVIATED
    '*         Short Hand Notation turned on or off - Sun Mon etc
    '*         if False then Sunday, Monday, ect
    '***********************************************************
    Public Property ShowAbbreviatedDays() As Boolean
        Get
            ShowAbbreviatedDays = bShowAbbreviatedDays
        End Get
        Set(ByVal Value As Boolean)
            bShowAbbreviatedDays = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         FIRST YEAR
    '*         The first year selectable in the year combo box
    '***********************************************************
    Public Property FirstYear() As Int32
        Get
            FirstYear = iFirstYear
        End Get
        Set(ByVal Value As Int32)
            ' Read by FillComboBoxes during LoadControl.
            iFirstYear = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         NUMBER Of Years in The Future Selectable by Combo Box
    '**********************************************************
    Public Property NumberOfYearsInFuture() As Int32
        Get
            NumberOfYearsInFuture = iNumberOfYearsInFuture
        End Get
        Set(ByVal Value As Int32)
            iNumberOfYearsInFuture = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         Return the Month - In Case an handled elsewhere since
    '*         calendar is now a class it should be able to do that
    '************************************************************
    Public Property Month() As Int32
        Get
            Month = iMonth
        End Get
        Set(ByVal Value As Int32)
            ' Only chooses the month shown at the next LoadControl. BuildCalendar and
            ' RefreshCalendar overwrite it from the month box.
            iMonth = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         Returns the Year in case you wanted to show it elsewhere
    '***********************************************************
    Public Property Year() As Int32
        Get
            Year = iYear
        End Get
        Set(ByVal Value As Int32)
            ' Only chooses the year shown at the next LoadControl. BuildCalendar and
            ' RefreshCalendar overwrite it from the year box.
            iYear = Value
        End Set
    End Property
    '************************************************************
    '*
    '*         CALENDAR IS ENABLED - SHOULD ENABLE AFTER LOAD
    '*         Set to Disable Until Buttons are Loaded
    '***********************************************************
    Public Property CalendarEnabled() As Boolean
        Get
            CalendarEnabled = bCalendarEnabled
        End Get
        Set(ByVal Value As Boolean)
            ' The default is False, so buttons are created disabled unless this is set True before
            ' BuildCalendar. It is read only when BuildCalendar creates buttons and header links;
            ' RefreshCalendar leaves Enabled as it was.
            bCalendarEnabled = Value
        End Set
    End Property
    '************************************************************
    '*
    '***********************************************************
    Public WriteOnly Property PrevMonthLinks() As ArrayList
        Set(ByVal value As ArrayList)
            ' The list is kept by reference and read at each BuildCalendar and RefreshCalendar, in
            ' ascending LinkDate order.
            arrPrevMonthLinks = value
        End Set
    End Property
    '************************************************************
    '*
    '***********************************************************
    Public WriteOnly Property CurrMonthLinks() As ArrayList
        Set(ByVal value As ArrayList)
            arrCurrMonthLinks = value
        End Set
    End Property
    '************************************************************
    '*
    '***********************************************************
    Public WriteOnly Property NextMonthLinks() As ArrayList
        Set(ByVal value As ArrayList)
            arrNextMonthLinks = value
        End Set
    End Property
    '************************************************************
    '*
    '***********************************************************
    Public ReadOnly Property ButtonTopLocations() As ArrayList
        Get
            ' One top per grid row, the hidden rows included, in top-to-bottom order. Each
            ' BuildCalendar rebuilds it and RefreshCalendar leaves it unchanged; it is Nothing
            ' before the first build.
            Return arrButtonTopLocations
        End Get
    End Property

End Class
