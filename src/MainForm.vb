' Implements a two-tab date calculator: one tab adds a day count to a start date, the other
' measures the span between two dates, and each result is painted into a 240x160 bitmap shown in a
' picture box. The constructor builds a shared background bitmap and blank copies for each tab,
' then swaps designer placeholder panels for custom date pickers. Changing any input puts the
' blank bitmap back so stale results never show against new inputs. Each Calculate click runs the
' registration check, applies a growing delay when it fails, then calls the matching Get…Results
' method to draw a fresh bitmap.
Option Strict On
Option Explicit On 

Imports System.Math
Imports System.ComponentModel
Imports System.Threading

Imports DateCalc.CalviLio.DateTimeEx

Public Class MainForm

    ''' <summary>
    ''' Shared by both Calculate buttons, so unregistered clicks on either tab add to the same count
    ''' and lengthen the delay on both tabs; it is never reset while the form lives.
    ''' </summary>
    Dim unregisteredUseCount As Integer = 0
    ''' <summary>
    ''' Seconds of delay added per unregistered click: the first click waits 1*4 = 4 s, the second 8
    ''' s, the third 12 s.
    ''' </summary>
    Const delayPerUnregisteredUse As Integer = 4

    ''' <summary>
    ''' Composited once in the constructor and redrawn under every result bitmap; it is Nothing only
    ''' if its bitmap could not be created.
    ''' </summary>
    Private bmpBackground As Bitmap
    ''' <summary>
    ''' Blank bitmaps put back into the picture boxes by the Reset methods; they hold only the
    ''' background, so showing them clears old results.
    ''' </summary>
    Private bmpDiff As Bitmap
    Private bmpCalc As Bitmap

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses on ValueChanged bind once the constructor assigns
    ''' these pickers after InitializeComponent.
    ''' </summary>
    Private WithEvents dtFutureCalc As DateCalc.DateTimePickerControl.DateTimePicker
    Private WithEvents dtDiffStart As DateCalc.DateTimePickerControl.DateTimePicker
    Private WithEvents dtDiffEnd As DateCalc.DateTimePickerControl.DateTimePicker

    ''' <summary>
    ''' Each bitmap is built in its own Try, so a failure is reported by a message box and
    ''' construction still goes on to create the date pickers.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' The background is a white 240x160 canvas; the embedded image resource, named after
            ' the assembly, is drawn onto it rather than used directly, so results always get a
            ' canvas of fixed size.
            bmpBackground = New Bitmap(240, 160)
            Dim g As Graphics = Graphics.FromImage(bmpBackground)
            g.Clear(Color.White)
            ' Load the background object
            Dim asmExecuting As System.Reflection.Assembly = System.Reflection.Assembly.GetExecutingAssembly()
            Dim img As New Bitmap(asmExecuting.GetManifestResourceStream(asmExecuting.GetName().Name & ".bgCalendar.jpg"))
            ' Offsets of width minus image width and height minus image height pin the image to
            ' the bottom-right corner; a larger image gets negative offsets and shows only its
            ' bottom-right part.
            g.DrawImage(img, bmpBackground.Width - img.Width, bmpBackground.Height - img.Height)
            img.Dispose()
            img = Nothing
            g.Dispose()
            g = Nothing
        Catch exp As System.Exception
            ' Reports the failure and carries on, leaving the bitmaps below to cope with whatever
            ' bmpBackground now holds.
            MsgBox(exp.ToString())
        End Try
        Try
            ' Because bmpDiff and bmpBackground are both 240x160, the offsets work out to 0,0 and
            ' this is a plain copy of the background.
            bmpDiff = New Bitmap(240, 160)
            Dim g As Graphics = Graphics.FromImage(bmpDiff)
            g.Clear(Color.White)
            g.DrawImage(bmpBackground, bmpDiff.Width - bmpBackground.Width, bmpDiff.Height - bmpBackground.Height)
            g.Dispose()
            g = Nothing
        Catch exp As System.Exception
            MsgBox(exp.ToString())
        End Try
        Try
            bmpCalc = New Bitmap(240, 160)
            Dim g As Graphics = Graphics.FromImage(bmpCalc)
            g.Clear(Color.White)
            g.DrawImage(bmpBackground, bmpCalc.Width - bmpBackground.Width, bmpCalc.Height - bmpBackground.Height)
            g.Dispose()
            g = Nothing
        Catch exp As System.Exception
            MsgBox(exp.ToString())
        End Try
        ' Each picker takes the location and size of a designer panel, so the layout is set in the
        ' designer and only the control type changes here.
        dtFutureCalc = New DateCalc.DateTimePickerControl.DateTimePicker
        dtFutureCalc.BackColor = Color.White
        dtFutureCalc.Value = Date.Today
        dtFutureCalc.Format = DateCalc.DateTimePickerControl.DateTimePickerFormat.Short
        dtFutureCalc.Location = Me.pnlFutureCalc.Location
        dtFutureCalc.Size = Me.pnlFutureCalc.Size
        Me.tabCalc.Controls.Add(dtFutureCalc)
        ' The placeholder panel is removed only after the picker has copied its bounds;
        ' BringToFront then keeps the picker above the other controls on the tab.
        Me.tabCalc.Controls.Remove(Me.pnlFutureCalc)
        dtFutureCalc.BringToFront()

        dtDiffStart = New DateCalc.DateTimePickerControl.DateTimePicker
        dtDiffStart.BackColor = Color.White
        dtDiffStart.Value = Date.Today
        dtDiffStart.Format = DateCalc.DateTimePickerControl.DateTimePickerFormat.Short
        dtDiffStart.Location = Me.pnlDiffStart.Location
        dtDiffStart.Size = Me.pnlDiffStart.Size
        Me.tabDiff.Controls.Add(dtDiffStart)
        Me.tabDiff.Controls.Remove(Me.pnlDiffStart)
        dtDiffStart.BringToFront()

        dtDiffEnd = New DateCalc.DateTimePickerControl.DateTimePicker
        dtDiffEnd.BackColor = Color.White
        dtDiffEnd.Value = Date.Today
        dtDiffEnd.Format = DateCalc.DateTimePickerControl.DateTimePickerFormat.Short
        dtDiffEnd.Location = Me.pnlDiffEnd.Location
        dtDiffEnd.Size = Me.pnlDiffEnd.Size
        Me.tabDiff.Controls.Add(dtDiffEnd)
        Me.tabDiff.Controls.Remove(Me.pnlDiffEnd)
        dtDiffEnd.BringToFront()
    End Sub

#Region " MainForm Events "

    ''' <summary>
    ''' Shows the blank bitmaps before any calculation, then checks registration once per form load.
    ''' </summary>
    Private Sub MainForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If Not (bmpDiff Is Nothing) Then
            Me.picBoxDiff.Image = bmpDiff
        Else
            Me.picBoxDiff.Image = Nothing
        End If
        If Not (bmpCalc Is Nothing) Then
            Me.picBoxCalc.Image = bmpCalc
        Else
            Me.picBoxCalc.Image = Nothing
        End If

        ' The device owner name and the configured code go to IsRegistrationCodeValid; a False
        ' result only shows a message here, and the delay is applied later on each Calculate
        ' click.
        If (Program.reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), _
            ConfigurationManager.Item("RegistrationCode"))) = False Then
            MsgBox("Thank you for trying the UNREGISTERED VERSION of DateCalc." & vbCrLf & vbCrLf & "Please register this application to remove this message.", _
                MsgBoxStyle.Information, "DateCalc")
        End If
    End Sub 'MainForm_Load

    Private Sub mnuExit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExit.Click
        System.Windows.Forms.Application.Exit()
    End Sub

    Private Sub mnuHelpAbout_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpAbout.Click
        ' Shows the program name, credit lines and the four-part assembly version, read by
        ' reflection so the box follows the build.
        MsgBox("DateCalc" & vbNewLine & "(C)2004-2007 BraleNo" & vbNewLine & _
            "contact@vendor.example" & vbNewLine & vbNewLine & _
            String.Format( _
                "Version {0}", _
                System.Reflection.Assembly.GetExecutingAssembly().GetName().Version.ToString) _
        )
    End Sub

    Private Sub mnuHelpRegister_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHelpRegister.Click
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' The dialog is disposed explicitly because a form shown with ShowDialog is hidden, not
        ' disposed, when it closes.
        Dim frm As New RegistrationForm
        frm.ShowDialog()
        frm.Dispose()
        frm = Nothing
        Windows.Forms.Cursor.Current = Cursors.Default
    End Sub

#End Region

#Region " Handle Add/Sub TextBox Events "

    Private Sub txtDaysToAdd_TextChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles txtDaysToAdd.TextChanged

        ' Any edit to the day count drops the old result picture; nothing is recalculated until
        ' Calculate is clicked.
        ResetDateCalcResults()

    End Sub

#End Region

#Region " dtTimePickers "

    Private Sub dtCalc_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) _
        Handles dtFutureCalc.ValueChanged

        ' A new start date likewise blanks the add-days result.
        ResetDateCalcResults()

    End Sub

#End Region

    Private Sub btnCalcCalculate_Click(ByVal sender As Object, ByVal e As EventArgs) _
        Handles btnCalcCalculate.Click

        ' The registration check is repeated on every click rather than cached, so its outcome
        ' reflects whatever the configuration holds at that moment.
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' First, check for registration
        If (Program.reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), _
            ConfigurationManager.Item("RegistrationCode"))) = False Then
            ' The count grows before the delay is computed, so the first unregistered click
            ' already waits 4 seconds.
            unregisteredUseCount += 1
            MsgBox( _
                String.Format( _
                    "UNREGISTERED VERSION" & vbCrLf & vbCrLf & "There will be a {0} second delay before continuing.  Please register this application to remove this delay.", _
                    unregisteredUseCount * delayPerUnregisteredUse), _
                    MsgBoxStyle.Information, "DateCalc" _
            )
            ' Sleep takes milliseconds, hence * 1000 (e.g. the second use is 2*4*1000 = 8000 ms);
            ' it runs on the UI thread, so the form does not respond during the wait.
            Thread.Sleep(unregisteredUseCount * delayPerUnregisteredUse * 1000)
        End If

        ' GetDateCalcResults can return early without resetting the cursor; the line after it
        ' restores the default cursor in every case.
        GetDateCalcResults()
        Windows.Forms.Cursor.Current = Cursors.Default

    End Sub

#Region " Date Calculation Methods "

    ''' <summary>
    ''' Puts the background-only bitmap back, or no image if it could not be built; Refresh repaints
    ''' at once instead of waiting for the next paint.
    ''' </summary>
    Private Sub ResetDateCalcResults()
        Try
            If Not (bmpCalc Is Nothing) Then
                Me.picBoxCalc.Image = bmpCalc
            Else
                Me.picBoxCalc.Image = Nothing
            End If
            Me.picBoxCalc.Refresh()
        Catch exp As System.Exception
            MsgBox("ResetDateCalcResults() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
        End Try
    End Sub

    ''' <summary>
    ''' Validates and converts the day count, computes a calendar date and a business date from the
    ''' same start, and draws both into a new bitmap; any failing step shows a message and returns,
    ''' leaving the previous picture in place.
    ''' </summary>
    Private Sub GetDateCalcResults()

        ' Blank or non-numeric text is rejected here with the text selected for retyping, so the
        ' conversion below sees only numeric strings.
        If Not (IsNumeric(txtDaysToAdd.Text)) Then
            MsgBox("Invalid Number Of Days To Add", MsgBoxStyle.Exclamation, "")
            Me.txtDaysToAdd.SelectAll()
            Me.txtDaysToAdd.Focus()
            Return
        End If

        Windows.Forms.Cursor.Current = Cursors.WaitCursor

        Dim daysToAdd As Integer = 0
        Try
            ' IsNumeric also accepts decimals and values too large for Integer: CInt rounds "2.5"
            ' to 2 and "3.5" to 4 (banker's rounding), and throws on overflow, which the Catch
            ' reports.
            daysToAdd = CInt(txtDaysToAdd.Text)
        Catch exp As System.Exception
            MsgBox("ComputeArithmeticCalculationResults.ParseDaysToAdd() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
            Return
        End Try

        Dim newDate As Date
        Try
            ' AddDays throws when the result falls outside the range Date can hold, e.g. a huge
            ' count added to today; a negative count moves backwards.
            newDate = dtFutureCalc.Value.AddDays(daysToAdd)
        Catch exp As System.Exception
            MsgBox("ComputeArithmeticCalculationResults.dtFutureCalc.Value.AddDays() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
            Return
        End Try

        Dim newBusinessDate As Date
        Try
            ' The business date comes from a BusinessDateTime built on the same picker value with
            ' the same count, so the two results share one start date.
            Dim bdtDate As New BusinessDateTime(dtFutureCalc.Value, BusinessDateTimeType.Business)
            bdtDate.AddBusinessDays(daysToAdd)
            newBusinessDate = bdtDate.DateValue
        Catch exp As System.Exception
            MsgBox("ComputeArithmeticCalculationResults.newBusinessDate() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
            Return
        End Try

        Try
            ' Each result gets a new bitmap, so the blank bmpCalc is never drawn on and remains
            ' available to Reset.
            Dim newBmp As New Bitmap(240, 160)
            Dim g As Graphics = Graphics.FromImage(newBmp)
            g.Clear(Color.White)
            If Not (bmpBackground Is Nothing) Then
                g.DrawImage(bmpBackground, newBmp.Width - bmpBackground.Width, newBmp.Height - bmpBackground.Height)
            End If

            Dim fontTitle As New Font("Tahoma", 9.0!, FontStyle.Bold)
            Dim brushTitle As New SolidBrush(Color.DarkRed)
            ' The business section repeats the calendar layout 84 pixels lower: titles at 4 and
            ' 88, dates at 18 and 102, detail rows at 36/50 and 120/134.
            g.DrawString("Calendar Date:", fontTitle, brushTitle, 8, 4)
            g.DrawString("Business Date:", fontTitle, brushTitle, 8, 88)
            brushTitle.Dispose()
            fontTitle.Dispose()

            Dim fontResults As New Font("Tahoma", 9.0!, FontStyle.Regular)
            Dim brushDefault As New SolidBrush(Color.Black)
            Dim sz As SizeF

            sz = g.MeasureString(newDate.ToLongDateString(), New Font("Tahoma", 11.0!, FontStyle.Bold))
            ' Drawn at width minus measured width, so the long date ends flush with the right edge
            ' of the 240-pixel bitmap.
            g.DrawString(newDate.ToLongDateString(), New Font("Tahoma", 11.0!, FontStyle.Bold), New SolidBrush(Color.Blue), newBmp.Width - sz.Width, 18)

            sz = g.MeasureString("Day Of Year:", fontResults)
            g.DrawString("Day Of Year:", fontResults, brushDefault, 150 - sz.Width, 36)
            ' Days left is year length minus day of year: 1 March in a leap year is day 61, giving
            ' "61 (305 left)"; 31 December gives 0 left.
            sz = g.MeasureString(CStr(newDate.DayOfYear) & " (" & CStr(CInt(IIf(Date.IsLeapYear(newDate.Year), 366, 365)) - newDate.DayOfYear) & " left)", fontResults)
            g.DrawString(CStr(newDate.DayOfYear) & " (" & CStr(CInt(IIf(Date.IsLeapYear(newDate.Year), 366, 365)) - newDate.DayOfYear) & " left)", fontResults, brushDefault, newBmp.Width - sz.Width - 5, 36)
            sz = g.MeasureString("Week:", fontResults)
            g.DrawString("Week:", fontResults, brushDefault, 150 - sz.Width, 50)
            ' Labels end at x = 150 and values end 5 pixels short of the right edge, forming two
            ' aligned columns.
            sz = g.MeasureString(WeekOfYear.GetWeekNumber(newDate).ToString(), fontResults)
            g.DrawString(WeekOfYear.GetWeekNumber(newDate).ToString(), fontResults, brushDefault, newBmp.Width - sz.Width - 5, 50)

            brushDefault.Dispose()
            fontResults.Dispose()

            ' A new font and brush with the same settings serve the business section after the
            ' first pair is disposed.
            fontResults = New Font("Tahoma", 9.0!, FontStyle.Regular)
            brushDefault = New SolidBrush(Color.Black)

            sz = g.MeasureString(newBusinessDate.ToLongDateString(), New Font("Tahoma", 11.0!, FontStyle.Bold))
            g.DrawString(newBusinessDate.ToLongDateString(), New Font("Tahoma", 11.0!, FontStyle.Bold), New SolidBrush(Color.Blue), newBmp.Width - sz.Width, 102)
            Dim iDaysLeft As Integer

            sz = g.MeasureString("Day Of Year:", fontResults)
            g.DrawString("Day Of Year:", fontResults, brushDefault, 150 - sz.Width, 120)
            ' The same days-left rule as above, kept in a variable so the measured and drawn
            ' strings match.
            iDaysLeft = CInt(IIf(Date.IsLeapYear(newBusinessDate.Year), 366, 365)) - newBusinessDate.DayOfYear
            sz = g.MeasureString(CStr(newBusinessDate.DayOfYear) & " (" & CStr(iDaysLeft) & " left)", fontResults)
            g.DrawString(CStr(newBusinessDate.DayOfYear) & " (" & CStr(iDaysLeft) & " left)", fontResults, brushDefault, newBmp.Width - sz.Width - 5, 120)
            sz = g.MeasureString("Week:", fontResults)
            g.DrawString("Week:", fontResults, brushDefault, 150 - sz.Width, 134)
            sz = g.MeasureString(WeekOfYear.GetWeekNumber(newBusinessDate).ToString(), fontResults)
            g.DrawString(WeekOfYear.GetWeekNumber(newBusinessDate).ToString(), fontResults, brushDefault, newBmp.Width - sz.Width - 5, 134)

            brushDefault.Dispose()
            fontResults.Dispose()
            g.Dispose()
            g = Nothing
            Me.picBoxCalc.Image = newBmp
            Me.picBoxCalc.Refresh()
        Catch exp As System.Exception
            MsgBox("ComputeArithmeticCalculationResults() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

        ' The day count is selected and focused again so another number can be typed straight
        ' away.
        Me.txtDaysToAdd.SelectAll()
        Me.txtDaysToAdd.Focus()

    End Sub

#End Region

    ''' <summary>
    ''' Same registration delay as the add-days tab, feeding the same shared counter, before the
    ''' span is computed.
    ''' </summary>
    Private Sub btnDiffCalculate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDiffCalculate.Click

        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        ' First, check for registration
        If (Program.reg.IsRegistrationCodeValid(Utility.GetDeviceOwnerName(), _
            ConfigurationManager.Item("RegistrationCode"))) = False Then
            unregisteredUseCount += 1
            MsgBox( _
                String.Format( _
                    "UNREGISTERED VERSION" & vbCrLf & vbCrLf & "There will be a {0} second delay before continuing.  Please register this application to remove this delay.", _
                    unregisteredUseCount * delayPerUnregisteredUse), _
                    MsgBoxStyle.Information, "DateCalc" _
            )
            Thread.Sleep(unregisteredUseCount * delayPerUnregisteredUse * 1000)
        End If

        GetDateDiffResults()

    End Sub

    Private Sub btnDiffReset_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDiffReset.Click

        ' Reset only blanks the picture; the picker values are kept.
        ResetDateDiffResults()

    End Sub

#Region " dtPickers "

    Private Sub dtDiffStart_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtDiffStart.ValueChanged

        ' Either endpoint changing blanks the span result.
        ResetDateDiffResults()

    End Sub

    Private Sub dtDiffEnd_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtDiffEnd.ValueChanged

        ResetDateDiffResults()

    End Sub

#End Region

#Region " Date Difference Methods "

    ''' <summary>
    ''' Mirror of ResetDateCalcResults for the difference tab.
    ''' </summary>
    Private Sub ResetDateDiffResults()
        Try
            If Not (bmpDiff Is Nothing) Then
                Me.picBoxDiff.Image = bmpDiff
            Else
                Me.picBoxDiff.Image = Nothing
            End If
            Me.picBoxDiff.Refresh()
        Catch exp As System.Exception
            MsgBox("ResetDateDiffResults() " & exp.Message, MsgBoxStyle.Critical, "DateCalc")
        End Try

    End Sub

    ''' <summary>
    ''' Draws two blocks: an upper table breaking the span into units, and lower totals plus a
    ''' business-day count, all positioned through the diffColumns and diffRows tables.
    ''' </summary>
    Private Sub GetDateDiffResults()
        Windows.Forms.Cursor.Current = Cursors.WaitCursor
        Try
            ' DateDifference receives start and end exactly as picked; no order is enforced here,
            ' so any handling of an end before the start is left to that class.
            Dim dfDiff As New DateDifference(dtDiffStart.Value, dtDiffEnd.Value)
            Dim dateDiffDaysWeeksDays As DateDifference.DateParts

            Dim newBmp As New Bitmap(240, 160)
            Dim g As Graphics = Graphics.FromImage(newBmp)
            g.Clear(Color.White)

            ' With a width of 240 the columns are 2, 66, 108, 152, 196 and 240; column 1 is where
            ' labels end and columns 2 to 5 are right edges for values.
            Dim diffColumns() As Int32 = {2, 66, newBmp.Width - 132, newBmp.Width - (44 * 2), newBmp.Width - 44, newBmp.Width - 0}
            ' Entries 0 and 1 are both 0 and the rest step by 15 up to 150, so Days is drawn at y
            ' 0, Weeks 15, Months 30 and Years 45.
            Dim diffRows() As Int32 = {0, 0, 15, 30, 45, 60, 75, 90, 105, 120, 135, 150}
            If Not (bmpBackground Is Nothing) Then
                g.DrawImage(bmpBackground, newBmp.Width - bmpBackground.Width, newBmp.Height - bmpBackground.Height)
            End If

            Dim font As New Font("Tahoma", 9.0!, FontStyle.Bold)
            Dim brush As New SolidBrush(Color.Black)

            ' Each label's offset from column 1 (39, 49, 57, 42) places its text so it ends near x
            ' = 66, right-aligning the labels.
            g.DrawString("Days:", font, brush, diffColumns(1) - 39, diffRows(1))
            g.DrawString("Weeks:", font, brush, diffColumns(1) - 49, diffRows(2))
            g.DrawString("Months:", font, brush, diffColumns(1) - 57, diffRows(3))
            g.DrawString("Years:", font, brush, diffColumns(1) - 42, diffRows(4))

            brush.Dispose()
            font.Dispose()

            font = New Font("Tahoma", 9.0!, FontStyle.Regular)
            brush = New SolidBrush(Color.Black)
            Dim sz As SizeF
            ' Each column shows the DateParts fields from one call: column 2 days only, column 3
            ' days and weeks, column 4 adds months, column 5 adds years, each value right-aligned
            ' to its column edge.
            dateDiffDaysWeeksDays = dfDiff.GetDifferenceDays()
            sz = g.MeasureString(dateDiffDaysWeeksDays.Days.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Days.ToString(), font, brush, diffColumns(2) - sz.Width, diffRows(1))
            dateDiffDaysWeeksDays = dfDiff.GetDifferenceWeeksDays()
            sz = g.MeasureString(dateDiffDaysWeeksDays.Days.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Days.ToString(), font, brush, diffColumns(3) - sz.Width, diffRows(1))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Weeks.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Weeks.ToString(), font, brush, diffColumns(3) - sz.Width, diffRows(2))
            dateDiffDaysWeeksDays = dfDiff.GetDifferenceMonthsWeeksDays()
            sz = g.MeasureString(dateDiffDaysWeeksDays.Days.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Days.ToString(), font, brush, diffColumns(4) - sz.Width, diffRows(1))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Weeks.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Weeks.ToString(), font, brush, diffColumns(4) - sz.Width, diffRows(2))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Months.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Months.ToString(), font, brush, diffColumns(4) - sz.Width, diffRows(3))
            dateDiffDaysWeeksDays = dfDiff.GetDifferenceYearsMonthsWeeksDays()
            sz = g.MeasureString(dateDiffDaysWeeksDays.Days.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Days.ToString(), font, brush, diffColumns(5) - sz.Width, diffRows(1))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Weeks.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Weeks.ToString(), font, brush, diffColumns(5) - sz.Width, diffRows(2))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Months.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Months.ToString(), font, brush, diffColumns(5) - sz.Width, diffRows(3))
            sz = g.MeasureString(dateDiffDaysWeeksDays.Years.ToString(), font)
            g.DrawString(dateDiffDaysWeeksDays.Years.ToString(), font, brush, diffColumns(5) - sz.Width, diffRows(4))

            brush.Dispose()
            font.Dispose()

            ' The separator lies midway between rows 5 and 6: CInt((75 - 60) / 2) rounds 7.5 to 8,
            ' so the line is at y = 68.
            g.DrawLine(New Pen(Color.Silver), 0, CInt((diffRows(6) - diffRows(5)) / 2) + diffRows(5), _
                newBmp.Width, CInt((diffRows(6) - diffRows(5)) / 2) + diffRows(5))

            font = New Font("Tahoma", 7.0!, FontStyle.Bold)
            brush = New SolidBrush(Color.Firebrick)
            ' The word is stacked one letter per 10 pixels down the left margin from y = 75; thin
            ' letters get one extra pixel of x.
            g.DrawString("T", font, brush, diffColumns(0), diffRows(6) + 0)
            g.DrawString("o", font, brush, diffColumns(0), diffRows(6) + 10)
            g.DrawString("t", font, brush, diffColumns(0) + 1, diffRows(6) + 20)
            g.DrawString("a", font, brush, diffColumns(0), diffRows(6) + 30)
            g.DrawString("l", font, brush, diffColumns(0) + 1, diffRows(6) + 40)
            g.DrawString("s", font, brush, diffColumns(0), diffRows(6) + 50)

            brush.Dispose()
            font.Dispose()

            font = New Font("Tahoma", 9.0!, FontStyle.Bold)
            brush = New SolidBrush(Color.Black)

            g.DrawString("Days:", font, brush, diffColumns(1) - 39, diffRows(6))
            g.DrawString("Weeks:", font, brush, diffColumns(1) - 49, diffRows(7))
            g.DrawString("Months:", font, brush, diffColumns(1) - 57, diffRows(8))
            g.DrawString("Years:", font, brush, diffColumns(1) - 42, diffRows(9))
            ' Bus Days reaches row 10 (y = 135) and is drawn in blue, matching its value.
            g.DrawString("Bus Days:", font, New SolidBrush(Color.Blue), diffColumns(1) - 65, diffRows(10))

            brush.Dispose()
            font.Dispose()

            font = New Font("Tahoma", 9.0!, FontStyle.Regular)
            brush = New SolidBrush(Color.Black)
            ' Totals end at 113 (column 2 plus 5), leaving the left-hand region free for the
            ' stacked label and the labels.
            sz = g.MeasureString(dfDiff.GetTotalDays.ToString(), font)
            g.DrawString(dfDiff.GetTotalDays.ToString(), font, brush, diffColumns(2) - sz.Width + 5, diffRows(6))
            ' N2 gives two decimals with group separators in the current culture, e.g. 1234.5
            ' weeks shows as "1,234.50" under an English culture.
            sz = g.MeasureString(dfDiff.GetTotalWeeks.ToString("N2"), font)
            g.DrawString(dfDiff.GetTotalWeeks.ToString("N2"), font, brush, diffColumns(2) - sz.Width + 5, diffRows(7))
            sz = g.MeasureString(dfDiff.GetTotalMonths.ToString("N2"), font)
            g.DrawString(dfDiff.GetTotalMonths.ToString("N2"), font, brush, diffColumns(2) - sz.Width + 5, diffRows(8))
            sz = g.MeasureString(dfDiff.GetTotalYears.ToString("N2"), font)
            g.DrawString(dfDiff.GetTotalYears.ToString("N2"), font, brush, diffColumns(2) - sz.Width + 5, diffRows(9))

            ' Business days are counted from a Calendar-type BusinessDateTime on the start date
            ' towards the end date, independently of dfDiff.
            Dim bdtDiff As New BusinessDateTime(dtDiffStart.Value, BusinessDateTimeType.Calendar)
            Dim iDiffBusDays As Integer = bdtDiff.NumberOfBusinessDaysFrom(dtDiffEnd.Value)
            sz = g.MeasureString(iDiffBusDays.ToString(), font)
            g.DrawString(iDiffBusDays.ToString(), font, New SolidBrush(Color.Blue), diffColumns(2) - sz.Width + 5, diffRows(10))

            brush.Dispose()
            font.Dispose()
            g.Dispose()
            g = Nothing

            ' The new bitmap replaces the blank one only when every drawing step succeeded; on an
            ' exception the old picture stays and the cursor is restored in Finally.
            Me.picBoxDiff.Image = newBmp
            Me.picBoxDiff.Refresh()
        Catch exp As System.Exception
            MsgBox("GetDateDiffResults() " & exp.Message, MsgBoxStyle.Critical, "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

End Class
