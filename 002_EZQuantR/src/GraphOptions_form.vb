' Lets the user change options on the active chart: titles, legend, gridlines, data range,
' equation and R², log axes, axis limits and series names. Each control event passes the change to
' a shared handler that edits the Excel chart, then calls XferChartToImage to redraw the chart as
' an image. The shared flag bGraphCtrlsOn separates user edits from changes made in code. It is
' cleared while the form fills its controls or sets check boxes itself, so the work each handler
' guards with the flag is skipped. The shared string sOldVal holds a text box's contents from
' GotFocus, and LostFocus pushes the text to the chart only when it differs. Most failures are
' caught and ignored, so one failing chart call does not stop the redraw or surface an error.
Option Explicit On
Imports System.Runtime.InteropServices
Imports System.Windows.Forms
Imports Microsoft.Office.Core
Imports MSExcel = Microsoft.Office.Interop.Excel

Public Class GraphOptions_form

    ''' <summary>
    ''' Builds the form and loads the current graph settings into its controls, with the flag
    ''' cleared so events raised during that fill skip their flag-guarded work.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        bGraphCtrlsOn = False
        ' Ties this dialog to the main form.
        Me.Owner = EZQforms.Main
        ' Fills the controls from the active plot while bGraphCtrlsOn is still False. The flag
        ' becomes True again only in the Finally block of the Load handler.
        SetGraphOptionsOnForm(Me)
    End Sub

    ''' <summary>
    ''' Re-enables the form that opened this dialog; any failure is ignored so closing never raises.
    ''' </summary>
    Private Sub GraphOptions_form_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            EnablePredecessorForm()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Hides the equation and R² boxes when no fitted curve is shown. The Finally block turns
    ''' bGraphCtrlsOn on even if a step fails, so user edits are always handled after loading.
    ''' </summary>
    Private Sub GraphOptions_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Sets values of graph option form controls according to State of active plot
        Try
            bGraphCtrlsOn = False
            If Not bShowCrv Then
                chkEqn.Visible = False
                chkRsq.Visible = False
            End If
            '---- Keep form from displaying the Windows default text box context menu
            SuppressWinDefaultContextMenus(Me)

        Catch ex As Exception
            ' Reports the message, the legacy Err number and this handler's name.
            Display_Error(ex.Message, Err.Number, "GraphOptions_form_Load")
        Finally
            bGraphCtrlsOn = True
        End Try
    End Sub

    ''' <summary>
    ''' Pattern shared by the simple option boxes: flag the change for the buttons only when it is
    ''' user-driven, apply the option to the chart, then redraw. The two Try blocks are separate so
    ''' a failed chart edit still lets the image refresh.
    ''' </summary>
    Private Sub chkTitle_0_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTitle_Graph.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            ChartTitleHandler()
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    Private Sub chkLegend_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLegend.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            LegendHandler()
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs ShowDataRange and then redraws, each in its own Try, inside an outer Try that also
    ''' covers reading the chart's series collection.
    ''' </summary>
    Private Sub chkDataRng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDataRng.CheckedChanged
        '--- Shows lo/hi range of data values of data series on check = false; otherwise turns display off
        If bGraphCtrlsOn Then SetButtonsOnChange()

        Try
            ' CheckState is compared with False, which matches only Unchecked. Indeterminate or
            ' Checked fail the test.
            If chkDataRng.CheckState = False Then
                ' With fewer than two series on the chart the data series box is forced on.
                ' Example: a single series gives Count = 1 < 2, so chkSeries_Dat becomes checked,
                ' and if that changes it, chkSeries_Dat_CheckedChanged runs.
                If CType(GrfHost.Chart.SeriesCollection, MSExcel.SeriesCollection).Count < 2 Then chkSeries_Dat.Checked = True
            End If
            Try
                ShowDataRange()
            Catch
            End Try
            Try
                XferChartToImage()
            Catch
            End Try
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Applies the X axis title from its check box and text, then redraws. txtTitle_X_LostFocus
    ''' also calls this handler to push edited text.
    ''' </summary>
    Private Sub chkAxisLbl_X_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAxisLbl_X.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            XAxisTitleHandler()
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Y axis counterpart of the X title handler, also called from txtTitle_Y_LostFocus.
    ''' </summary>
    Private Sub chkAxisLbl_Y_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAxisLbl_Y.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            YAxisTitleHandler()
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' GridlineHandler gets 1 here and 2 in the minor gridline handler below, which tells it which
    ''' gridlines to change.
    ''' </summary>
    Private Sub chkGridMajor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGridMajor.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            GridlineHandler(1)
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    Private Sub chkGridMinor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkGridMinor.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            GridlineHandler(2)
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' ShowEqnRsq gets the current equation type plus 1 for the equation label; the R² handler
    ''' passes 2.
    ''' </summary>
    Private Sub chkEqn_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEqn.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            ShowEqnRsq(Eqn.iType, 1)
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    Private Sub chkRsq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRsq.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            ShowEqnRsq(Eqn.iType, 2)
        Catch
        End Try
        Try
            XferChartToImage()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Master log switch. If only one axis can be log-scaled, it sets that axis box, and that box's
    ''' own handler (flag still on) does the log work. Otherwise, with both axes enabled or neither,
    ''' it sets both boxes itself and runs the combined mode 3.
    ''' </summary>
    Private Sub chkLogLin_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogLin.CheckedChanged
        If bGraphCtrlsOn Then SetButtonsOnChange()
        Try
            If chkLogFormY.Enabled And Not chkLogFormX.Enabled Then      'If Y-axis plot possible and X-axis not
                chkLogFormY.Checked = chkLogLin.Checked
            ElseIf chkLogFormX.Enabled And Not chkLogFormY.Enabled Then      'If X-axis plot possible and Y-axis not
                chkLogFormX.Checked = chkLogLin.Checked
            Else                                                    'If both X-axis and Y-axis log plots are possible
                ' The flag is off while both axis boxes are set, so their handlers return without
                ' acting and mode 3 is applied once below.
                bGraphCtrlsOn = False
                chkLogFormX.Checked = chkLogLin.Checked
                chkLogFormY.Checked = chkLogLin.Checked
                bGraphCtrlsOn = True
                ' call bLogLinearHandler with bForceLogLin = True (3) when setting Log-linear graph options
                SetLogLinearGraphOptions(3)
                ' SetLogLinearGraphOptions and bLogLinearHandler take the same mode code: 1 for X,
                ' 2 for Y, 3 for both.
                If bLogLinearHandler(3) Then            'If operation successful so far...
                    XferChartToImage()                          'Replaces Chart w/image
                Else                                            'Revert check boxes to original state
                    ' When the combined operation fails, chkLogLin is flipped back and both axis
                    ' boxes are copied from it with the flag off, so the form again shows the
                    ' chart's state.
                    bGraphCtrlsOn = False
                    chkLogLin.Checked = Not chkLogLin.Checked
                    chkLogFormX.Checked = chkLogLin.Checked
                    chkLogFormY.Checked = chkLogLin.Checked
                    bGraphCtrlsOn = True
                End If
            End If
        Catch
        End Try
    End Sub

    '---- Log-Linear plot normally turned on or off by chkLogLin_CheckedChanged
    Private Sub chkLogFormX_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogFormX.CheckedChanged
        ' Acts only on user changes; programmatic sets made with the flag cleared pass through
        ' untouched.
        If bGraphCtrlsOn Then    'Only do if user directly checks or unchecks control

            ' bChk stays True when the Y box is disabled, so X alone then decides the master box.
            Dim bChk As Boolean = True
            Try
                If chkLogFormY.Enabled Then                 'Unless chkLogFormY disabled...
                    ' Example: X just checked and Y unchecked gives different states, bChk =
                    ' False, and chkLogLin is left as it was.
                    bChk = (chkLogFormY.CheckState = chkLogFormX.CheckState)  '..checks both controls have same value
                End If
                If bChk Then
                    ' The flag is cleared around the assignment so handlers that test it treat the
                    ' chkLogLin change as programmatic.
                    bGraphCtrlsOn = False
                    chkLogLin.Checked = chkLogFormX.Checked    'Makes sure chkLogLin same as chkLogFormX
                    bGraphCtrlsOn = True
                End If

                SetLogLinearGraphOptions(1)
                If bLogLinearHandler(1) Then   ' o.k. to call Log X-axis plot option
                    XferChartToImage()            'Replace Chart with image
                Else
                    ' The box is flipped back when the log X request is refused.
                    chkLogFormX.Checked = Not chkLogFormX.Checked
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the X log handler with the axes swapped and mode code 2.
    ''' </summary>
    Private Sub chkLogFormY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkLogFormY.CheckedChanged
        If bGraphCtrlsOn Then    'Only do if user directly checks or unchecks control

            Dim bChk As Boolean = True
            Try
                ' bChk stays True when the X box is disabled, so Y alone then drives chkLogLin.
                If chkLogFormX.Enabled Then
                    bChk = (chkLogFormX.CheckState = chkLogFormY.CheckState)  '..checks both controls have same value
                End If
                If bChk Then
                    bGraphCtrlsOn = False
                    chkLogLin.Checked = chkLogFormY.Checked    'Makes sure chkLogLin same as chkLogFormY
                    bGraphCtrlsOn = True
                End If

                SetLogLinearGraphOptions(2)
                If bLogLinearHandler(2) Then   ' o.k. to call Log Y-axis plot option
                    XferChartToImage()            'Replace Chart with image
                Else
                    ' The box is flipped back when the log Y request is refused.
                    chkLogFormY.Checked = Not chkLogFormY.Checked
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The axis index is 1 for Y here and 0 for X in the X buttons. The direction is passed as "up"
    ''' or "down". Buttons are updated and the chart redrawn only when bChgMajorMinorOnAxis reports
    ''' a change.
    ''' </summary>
    Private Sub btnIncY_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncY_up.Click
        If bGraphCtrlsOn Then   ' increment current major axis unit of Y-axis 
            Try
                If bChgMajorMinorOnAxis(1, "up") Then
                    If bGraphCtrlsOn Then SetButtonsOnChange()
                    XferChartToImage()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same as the Y up button with direction "down".
    ''' </summary>
    Private Sub btnIncY_down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncY_down.Click
        If bGraphCtrlsOn Then ' decrement current major axis unit of Y-axis 
            Try
                If bChgMajorMinorOnAxis(1, "down") Then
                    If bGraphCtrlsOn Then SetButtonsOnChange()
                    XferChartToImage()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Same call as the Y buttons with axis index 0.
    ''' </summary>
    Private Sub btnIncX_up_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncX_up.Click
        'Increment current Major axis unit of X-axis
        If bGraphCtrlsOn Then
            Try
                If bChgMajorMinorOnAxis(0, "up") Then
                    If bGraphCtrlsOn Then SetButtonsOnChange()
                    XferChartToImage()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' X axis, direction "down"; redraws only when a change is reported.
    ''' </summary>
    Private Sub btnIncX_down_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnIncX_down.Click
        'Decrement current Major units on X-axis
        If bGraphCtrlsOn Then
            Try
                If bChgMajorMinorOnAxis(0, "down") Then
                    If bGraphCtrlsOn Then SetButtonsOnChange()
                    XferChartToImage()
                End If
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each limit box saves its text on focus so its LostFocus handler can tell whether it was
    ''' edited.
    ''' </summary>
    Private Sub txtLimX_Lo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimX_Lo.GotFocus
        Try
            TxtBox_GotFocus(txtLimX_Lo)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtLimX_Hi_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimX_Hi.GotFocus
        Try
            TxtBox_GotFocus(txtLimX_Hi)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtLimY_Lo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimY_Lo.GotFocus
        Try
            TxtBox_GotFocus(txtLimY_Lo)
        Catch ex As Exception

        End Try
    End Sub
    Private Sub txtLimY_Hi_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimY_Hi.GotFocus
        Try
            TxtBox_GotFocus(txtLimY_Hi)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Stores the box's current text in the shared sOldVal. The box is passed ByRef but only read.
    ''' </summary>
    Friend Sub TxtBox_GotFocus(ByRef txtBox As Windows.Forms.TextBox)
        sOldVal = txtBox.Text
    End Sub

    ''' <summary>
    ''' Runs only if the text changed since focus. txtLim_LostFocus gets a limit key ("xlo", "xhi",
    ''' "ylo" or "yhi"), the edited box, the opposite limit box of the same axis, and that axis's
    ''' log check box.
    ''' </summary>
    Private Sub txtLimX_Lo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimX_Lo.LostFocus
        Try
            If sOldVal <> txtLimX_Lo.Text Then
                txtLim_LostFocus("xlo", txtLimX_Lo, txtLimX_Hi, chkLogFormX)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Upper X limit; the lower X box is passed as its partner.
    ''' </summary>
    Private Sub txtLimX_Hi_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimX_Hi.LostFocus
        Try
            If sOldVal <> txtLimX_Hi.Text Then
                txtLim_LostFocus("xhi", txtLimX_Hi, txtLimX_Lo, chkLogFormX)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lower Y limit, paired with the upper Y box and the Y log check box.
    ''' </summary>
    Private Sub txtLimY_Lo_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimY_Lo.LostFocus
        Try
            If sOldVal <> txtLimY_Lo.Text Then
                txtLim_LostFocus("ylo", txtLimY_Lo, txtLimY_Hi, chkLogFormY)
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Upper Y limit, paired with the lower Y box and the Y log check box.
    ''' </summary>
    Private Sub txtLimY_Hi_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtLimY_Hi.LostFocus
        Try
            If sOldVal <> txtLimY_Hi.Text Then
                txtLim_LostFocus("yhi", txtLimY_Hi, txtLimY_Lo, chkLogFormY)
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Each series check box goes to the same handler with its own series object: DatHst, CrvSrs,
    ''' CrvPrj or KtrPrj.
    ''' </summary>
    Private Sub chkSeries_Dat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_Dat.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_Dat, DatHst)
    End Sub

    Private Sub chkSeries_Crv_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_Crv.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_Crv, CrvSrs)
    End Sub

    Private Sub chkSeries_Prj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_Prj.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_Prj, CrvPrj)
    End Sub

    Private Sub chkSeries_Ktr_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSeries_Ktr.CheckedChanged
        chkSeries_CheckedChanged(chkSeries_Ktr, KtrPrj)
    End Sub

    ''' <summary>
    ''' Shows the option hint label while the title is edited and saves the text for the LostFocus
    ''' comparison.
    ''' </summary>
    Private Sub txtTitle_X_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_X.GotFocus
        lblOpt_X.Visible = True
        sOldVal = txtTitle_X.Text
    End Sub

    Private Sub txtTitle_X_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle_X.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtTitle_X)
    End Sub

    ''' <summary>
    ''' Hides the hint. If the text changed, reruns the X axis title handler to push the new text to
    ''' the chart and redraw, then clears sOldVal.
    ''' </summary>
    Private Sub txtTitle_X_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_X.LostFocus
        lblOpt_X.Visible = False
        If sOldVal <> txtTitle_X.Text Then ' Change Value stored in Chart object
            chkAxisLbl_X_CheckedChanged(sender, e)
            sOldVal = String.Empty
        End If
    End Sub
    ''' <summary>
    ''' A right click opens the form's own context menu; the Windows default menu was suppressed in
    ''' Load.
    ''' </summary>
    Private Sub txtTitle_X_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTitle_X.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub
    ''' <summary>
    ''' Saves the Y title text and shows its hint label while editing.
    ''' </summary>
    Private Sub txtTitle_Y_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_Y.GotFocus
        sOldVal = txtTitle_Y.Text
        lblOpt_Y.Visible = True
    End Sub

    Private Sub txtTitle_Y_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle_Y.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtTitle_Y)
    End Sub

    ''' <summary>
    ''' Pushes a changed Y title through the Y axis title handler, then clears sOldVal.
    ''' </summary>
    Private Sub txtTitle_Y_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_Y.LostFocus
        lblOpt_Y.Visible = False
        If sOldVal <> txtTitle_Y.Text Then ' Change Value stored in Chart object
            chkAxisLbl_Y_CheckedChanged(sender, e)
            sOldVal = String.Empty
        End If
    End Sub
    Private Sub txtTitle_Y_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTitle_Y.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub

    ''' <summary>
    ''' Saves the chart title text and shows its hint label while editing.
    ''' </summary>
    Private Sub txtTitle_Graf_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_Graf.GotFocus
        sOldVal = txtTitle_Graf.Text
        lblOpt_Graf.Visible = True
    End Sub

    Private Sub txtTitle_Graf_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtTitle_Graf.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtTitle_Graf)
    End Sub

    ''' <summary>
    ''' Pushes a changed chart title through the title check box handler, which also redraws.
    ''' </summary>
    Private Sub txtTitle_Graf_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTitle_Graf.LostFocus
        lblOpt_Graf.Visible = False
        If sOldVal <> txtTitle_Graf.Text Then ' Change Value stored in Chart object
            chkTitle_0_CheckedChanged(sender, e)
            sOldVal = String.Empty
        End If
    End Sub
    Private Sub txtTitle_Graf_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtTitle_Graf.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub


    ''' <summary>
    ''' Inserts the character with code 182 at the caret and moves the caret past it. Only
    ''' SelectionStart is used, so any selected text stays. On Error Resume Next skips any statement
    ''' that fails.
    ''' </summary>
    Private Sub ShiftAndSpace(ByRef TxtBox As Windows.Forms.TextBox)
        On Error Resume Next
        Dim iSelStart As Integer

        iSelStart = TxtBox.SelectionStart
        ' sLeft is the text before the caret (capped at the text length) plus the inserted
        ' character.
        Dim sLeft As String = TxtBox.Text.Substring(0, Math.Min(iSelStart, TxtBox.Text.Length)) & Chr(182).ToString()
        ' The start index works out to iSelStart, floored at 0. Example: text "ab cd", caret 2
        ' gives sLeft = "ab" + character and sRight = " cd"; the caret then moves to 3.
        Dim sRight As String = TxtBox.Text.Substring(Math.Max(TxtBox.Text.Length - (Len(TxtBox.Text) - iSelStart), 0))
        Pause(0.05)
        TxtBox.Text = sLeft & sRight
        TxtBox.SelectionStart = iSelStart + 1
    End Sub
    Private Sub txtSeries_Dat_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Dat.GotFocus
        txtSeries_GotFocus(txtSeries_Dat)
    End Sub

    Private Sub txtSeries_Crv_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Crv.GotFocus
        txtSeries_GotFocus(txtSeries_Crv)
    End Sub
    Private Sub txtSeries_Prj_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Prj.GotFocus
        txtSeries_GotFocus(txtSeries_Prj)
    End Sub
    Private Sub txtSeries_Ktr_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Ktr.GotFocus
        txtSeries_GotFocus(txtSeries_Ktr)
    End Sub
    ''' <summary>
    ''' Shared focus step for the four series name boxes: shows the series hint label and saves the
    ''' text.
    ''' </summary>
    Private Sub txtSeries_GotFocus(ByRef TxtBox As TextBox)

        lblOpt_Series.Visible = True
        sOldVal = TxtBox.Text
    End Sub
    ''' <summary>
    ''' A right click opens the form's own context menu for the focused series box.
    ''' </summary>
    Private Sub txtSeries_Dat_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeries_Dat.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then FillShowContextMenu(Me.ActiveControl, e)
    End Sub
    Private Sub txtSeries_Crv_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeries_Crv.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub

    Private Sub txtSeries_Prj_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeries_Prj.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub
    Private Sub txtSeries_Ktr_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtSeries_Ktr.MouseUp
        'Let user copy, cut, paste, insert symbol, and undo previous action in text box
        If e.Button = Windows.Forms.MouseButtons.Right Then
            FillShowContextMenu(Me.ActiveControl, e)
        End If
    End Sub

    ''' <summary>
    ''' Pushes the data series name to the chart only if it changed since focus; errors are ignored.
    ''' </summary>
    Friend Sub txtSeries_Dat_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Dat.LostFocus
        lblOpt_Series.Visible = False
        Try
            If sOldVal <> txtSeries_Dat.Text Then
                txtSeries_LostFocus_Handler(DatHst)
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Pushes a changed curve series name through the shared handler with CrvSrs.
    ''' </summary>
    Friend Sub txtSeries_Crv_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Crv.LostFocus
        lblOpt_Series.Visible = False
        Try
            If sOldVal <> txtSeries_Crv.Text Then
                txtSeries_LostFocus_Handler(CrvSrs)
            End If
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Pushes a changed projection series name through the shared handler with CrvPrj.
    ''' </summary>
    Friend Sub txtSeries_Prj_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Prj.LostFocus
        lblOpt_Series.Visible = False
        Try
            If sOldVal <> txtSeries_Prj.Text Then
                txtSeries_LostFocus_Handler(CrvPrj)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Pushes a changed series name through the shared handler with KtrPrj.
    ''' </summary>
    Friend Sub txtSeries_Ktr_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSeries_Ktr.LostFocus
        lblOpt_Series.Visible = False
        Try
            If sOldVal <> txtSeries_Ktr.Text Then
                txtSeries_LostFocus_Handler(KtrPrj)
            End If
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Hides the hint, clears sOldVal and calls SeriesShowHandler with mode 1 for the given series.
    ''' The button state is marked changed only when the flag is on.
    ''' </summary>
    Friend Sub txtSeries_LostFocus_Handler(ByRef Srs As Series)

        lblOpt_Series.Visible = False
        sOldVal = String.Empty
        SeriesShowHandler(1, Srs)     'Change Value stored in Chart object
        If bGraphCtrlsOn Then SetButtonsOnChange()
    End Sub
    ''' <summary>
    ''' Shift+Space in a series or title box inserts the special character through ShiftAndSpace.
    ''' </summary>
    Private Sub txtSeries_Dat_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries_Dat.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtSeries_Dat)
    End Sub
    Private Sub txtSeries_Crv_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries_Crv.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtSeries_Crv)
    End Sub

    Private Sub txtSeries_Prj_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries_Prj.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtSeries_Prj)
    End Sub

    Private Sub txtSeries_Ktr_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSeries_Ktr.KeyDown
        '---Takes care of pressing Space+Shift key combination
        If e.KeyCode = Keys.Space And e.Shift Then ShiftAndSpace(txtSeries_Ktr)
    End Sub
End Class
