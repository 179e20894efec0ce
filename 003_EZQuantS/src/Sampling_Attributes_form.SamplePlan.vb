' Configures a tabbed form for attribute sampling according to Samp_Inf.AppId, and pushes the
' user's choices into the shared SPlan settings. The constructor picks a two-entry page order in
' iTabOrder that always ends on tab 3, hides the tab headers, opens the first page of that order
' and hides groups and table rows that later steps reveal. Each UpdateSamplePlan_ method writes
' SPlan fields first and then, only if the SamplePlan form exists, copies those same values onto
' its controls and calls SPlan_ChkTab. SPlan, Samp_Inf, EZQforms and RowHeight are shared state
' read and written here.
Partial Public Class Sampling_Attributes_form
    Inherits System.Windows.Forms.Form

    Private MinUnv As Integer = 40
    Private CloseClicked As Boolean = False

    Public Sub New()

        InitializeComponent()

        ProcFlags.NeedToSave = False
        ' FormLoadedOK starts True and is set back to False in the Catch if any setup step throws.
        EZQforms.FormLoadedOK = True
        EnablePrintToXL = False

        Try


            Me.Height = 590
            Me.Width = 720

            ' The height is cut before ItemSize is overwritten, because it reads the old header
            ' height. For example, a 20-pixel header shrinks the form from 590 to 571, and the
            ' header then becomes 1 pixel tall.
            Me.Height = Me.Height - (TabControl.ItemSize.Height - 1)
            TabControl.ItemSize = New System.Drawing.Size(1, 1)
            SetNavButtons(Me.btnBack, False, Me.btnNext, True, Nothing, False)
            btnNext.Text = "To OutPut"

            'init settings--------------------------------

            If Samp_Inf.AppId = 12 Then

                ' For AppId 12 the pages are tab 1, then tab 3.
                iTabOrder = New Integer(1) {}
                Me.iTabOrder(0) = 1
                Me.iTabOrder(1) = 3

                Me.cmbLimits.Text = Me.cmbLimits.Items(0)
                TabControl.SelectTab(iTabOrder(0))
                btnBack.Visible = True

                Me.Text = TabControl.SelectedTab.Tag

                With TableLayoutEval

                    ' Each row height is read into RowHeight before ZeroRowHeights runs on the
                    ' table, so RowHeight keeps the designer heights whatever that call does to
                    ' the rows.
                    ReDim RowHeight(.RowCount - 1)
                    For i = 0 To .RowCount - 1

                        RowHeight(i) = CInt(.RowStyles(i).Height)

                    Next
                    ZeroRowHeights(TableLayoutEval, 2, -1)
                End With

                '____________________________________
                'setting controls and variables

                grpEvalResults_1Step.Visible = False
                grpEvalResults_2Step.Visible = False

                grpLimitOptions.Visible = False

                UpdateSamplePlan_AttSampling_Initial()

                SetGoOn_Eval()

                ' Leaving here means AppId 12 never reaches BuildRandomStart, the later AppId
                ' checks or the AppDateTime reset.
                Exit Sub

            Else

                BuildRandomStart()

            End If

            If Samp_Inf.AppId = 1 Or Samp_Inf.AppId = 11 Then
                ' AppId 1 and 11 start on tab 2. AppId 11 also falls into the sizer setup below.
                iTabOrder = New Integer(1) {}
                Me.iTabOrder(0) = 2
                Me.iTabOrder(1) = 3

                TabControl.SelectTab(iTabOrder(0))
                Me.Text = TabControl.SelectedTab.Tag

                ' The handler is called directly, with empty event arguments, so its logic runs
                ' once before the user changes the control.
                UpDown_NumPerSet_ValueChanged(Me, New System.EventArgs())

                UpdateSamplePlan_RandomNumbers_Initial()


            ElseIf Samp_Inf.AppId = 10 Then

                ' AppId 10 starts on tab 0.
                iTabOrder = New Integer(1) {}
                Me.iTabOrder(0) = 0
                Me.iTabOrder(1) = 3

                btnBack.Visible = True
                TabControl.SelectTab(iTabOrder(0))
                Me.Text = TabControl.SelectedTab.Tag

                '----------------------------------------
                UpdateSamplePlan_AttSampling_Initial()

                SetGoOn_Sizer()

            End If

            ' AppIds 10 and 11 both capture and collapse the sizer table rows, as the evaluation
            ' table is handled for AppId 12.
            If Samp_Inf.AppId = 10 Or Samp_Inf.AppId = 11 Then

                With TableLayoutSizer
                    ReDim RowHeight(.RowCount - 1)
                    For i = 0 To .RowCount - 1

                        RowHeight(i) = CInt(.RowStyles(i).Height)

                    Next
                    ZeroRowHeights(TableLayoutSizer, 2, -1)
                End With

                btnSizerGo.Visible = True

                grpFalseAccept.Visible = False
                grpFalseReject.Visible = False
                grpSizerUnvRate.Visible = False
                grpPrecGoal.Visible = False
                lblStepOne.Visible = False

            End If

            AppDateTime = ""
        Catch ex As Exception
            EZQforms.FormLoadedOK = False
            Call Display_Error(ex.Message, Err.Number, "Sampling_Attributes_form_New")
        End Try
    End Sub

    Private Function EnablePrint() As Boolean
        ' True only on tab 3, the last page of every iTabOrder the constructor builds.
        Return Me.TabControl.SelectedIndex = 3
    End Function

    Private Sub UpdateSamplePlan_AttSampling_Initial()
        With SPlan
            .iSamplTest = 2
            .iApp2 = 2
            .iEval1 = 1
        End With


        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan

                .rbtnTestingAtt.Checked = True
                .rbtnSampling_Att.Checked = True
                .rbtnEvaluation_automated.Checked = True

                .SPlan_ChkTab(1)
                .SPlan_ChkTab(4)
                .SPlan_ChkTab(6)

            End With
        End If


    End Sub

    ''' <summary>
    ''' Reads the universe size and the evaluation choice into SPlan, then mirrors them onto
    ''' SamplePlan.
    ''' </summary>
    Private Sub UpdateSamplePlan_AttEvaluation()

        With SPlan
            .dQty = StringToDouble(Me.txtEvalUnvItems.Text)

            If Me.rbtEvalOneStep.Checked Then

                ' A one-step choice gives iEval2 = 3. Two-step and no choice both give 4.
                .iEval2 = 3
                ' The sample size is read only for one-step. Otherwise lSmpSize keeps its earlier
                ' value, and that value is still shown on SamplePlan below.
                .lSmpSize = StringToInt(Me.txtEvalSamSize.Text)

            ElseIf Me.rbtEvalTwoStep.Checked Then

                .iEval2 = 4
            Else
                .iEval2 = 4
            End If


        End With

        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .txtUniverseItems.Text = SPlan.dQty.ToString()
                ' Each radio is set by comparing with iEval2, so at most one of the pair is
                ' checked.
                .rbtnEZQ_AttOneStep_eval.Checked = (SPlan.iEval2 = 3)
                .rbtnEZQ_AttTwoStep_eval.Checked = (SPlan.iEval2 = 4)
                .txtSampleSize.Text = SPlan.lSmpSize.ToString()
                .SPlan_ChkTab(2)
                .SPlan_ChkTab(6)
                .SPlan_ChkTab(7)

            End With
        End If


    End Sub

    Private Sub UpdateSamplePlan_AttSizing()

        With SPlan

            .dQty = StringToDouble(Me.txtSizerUnvItems.Text)

            ' The four radios map to iApp4 values 1 to 4. If none is checked, iApp4 and iEval2
            ' keep their earlier values.
            If Me.rbtSizerDisc.Checked Then

                .iApp4 = 1
                .iEval2 = 3
            ElseIf Me.rbtSizerOneStep.Checked Then
                .iApp4 = 2
                .iEval2 = 3

            ElseIf Me.rbtSizerTwoStep.Checked Then
                .iApp4 = 3
                .iEval2 = 4
                ' Only the two-step choice takes its sample size, from a label's text rather than
                ' an input box.
                .lSmpSize = StringToInt(Me.lblSizerSamSize1.Text)
            ElseIf Me.rbtSizerEst.Checked Then


                .iApp4 = 4
                .iEval2 = 3

            End If
        End With

        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan

                .txtUniverseItems.Text = SPlan.dQty.ToString()
                ' Each radio is checked only when iApp4 matches its value.
                .rbtnAttDisc.Checked = (SPlan.iApp4 = 1)
                .rbtnAttOneStep.Checked = (SPlan.iApp4 = 2)
                .rbtnAttTwoStep.Checked = (SPlan.iApp4 = 3)
                .rbtnAttEst.Checked = (SPlan.iApp4 = 4)

                .txtSampleSize.Text = SPlan.lSmpSize.ToString()
                .rbtnEZQ_AttOneStep_eval.Checked = (SPlan.iEval2 = 3)
                .rbtnEZQ_AttTwoStep_eval.Checked = (SPlan.iEval2 = 4)

                .SPlan_ChkTab(2)
                .SPlan_ChkTab(4)
                .SPlan_ChkTab(6)
                .SPlan_ChkTab(7)

            End With
        End If

    End Sub

    Private Sub UpdateSamplePlan_RandomNumbers_Initial()

        With SPlan
            .iSel1 = 2
            'EZQ Random
            .iSel3 = 1
        End With

        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .rbtnSelection_manual.Checked = (SPlan.iSel1 = 2)
                .rbtnRandomize_EZQ.Checked = (SPlan.iSel3 = 1)
            End With
        End If
    End Sub

    Private Sub UpdateSamplePlan_RandomNumbers()


        ' The seed text is stored exactly as typed, with no parsing.
        SPlan.sSeed = txtRanStart.Text


        If FormExists(EZQforms.SamplePlan) Then
            With EZQforms.SamplePlan
                .txtRandomStart.Text = SPlan.sSeed
                .SPlan_ChkTab(5)
            End With
        End If

    End Sub

End Class
