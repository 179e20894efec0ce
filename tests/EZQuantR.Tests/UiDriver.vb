Imports System.Collections.Concurrent
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports EZQuantR

''' <summary>
''' Runs every test body on one STA thread, so the forms the program keeps in EZQforms stay on one
''' thread, and answers the modal forms the program opens: Dialog_form with the next caption in
''' Answers (OK when none is queued; the text is kept in Said), About_form, and ChooseGraph_form
''' with the option index in GraphPick (-1 cancels).
''' </summary>
Friend Module UiDriver

    Friend Answers As New Queue(Of String)
    Friend Said As New List(Of String)
    Friend AboutVersion As String
    Friend GraphPick As Integer
    Private ReadOnly Work As New BlockingCollection(Of Action)
    Private ReadOnly Worker As Thread = StartWorker()
    Private WithEvents Closer As System.Windows.Forms.Timer

    Private Function StartWorker() As Thread
        Dim t As New Thread(Sub()
                                For Each a As Action In Work.GetConsumingEnumerable()
                                    a()
                                Next
                            End Sub)
        t.SetApartmentState(ApartmentState.STA)
        t.IsBackground = True
        t.Start()
        Return t
    End Function

    Friend Sub RunUI(body As Action)
        Dim err As Exception = Nothing
        Using done As New ManualResetEventSlim
            Work.Add(Sub()
                         Try
                             If Closer Is Nothing Then Closer = New System.Windows.Forms.Timer With {.Interval = 150, .Enabled = True}
                             Answers.Clear() : Said.Clear()
                             body()
                         Catch ex As Exception
                             err = ex
                         Finally
                             done.Set()
                         End Try
                     End Sub)
            done.Wait()
        End Using
        If err IsNot Nothing Then ExceptionDispatchInfo.Capture(err).Throw()
    End Sub

    Private Sub Closer_Tick(sender As Object, e As EventArgs) Handles Closer.Tick
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList
            If Not f.Visible OrElse Not f.Modal Then Continue For
            If TypeOf f Is Dialog_form Then
                Dim d As Dialog_form = DirectCast(f, Dialog_form)
                Said.Add(d.RichTextBox1.Text)
                Dim want As String = If(Answers.Count > 0, Answers.Dequeue(), "&OK")
                For Each b As Button In {d.btn_0, d.btn_1, d.btn_2, d.btn_3}
                    If b.Visible AndAlso b.Text = want Then b.PerformClick()
                Next
            ElseIf TypeOf f Is About_form Then
                AboutVersion = DirectCast(f, About_form).lblVersion.Text
                DirectCast(f, About_form).btnOK.PerformClick()
            ElseIf TypeOf f Is ChooseGraph_form Then
                Dim c As ChooseGraph_form = DirectCast(f, ChooseGraph_form)
                If GraphPick < 0 Then
                    c.btnCancel.PerformClick()
                Else
                    CType(c.TableLayoutPanel1.GetControlFromPosition(0, GraphPick), RadioButton).Checked = True
                    c.btnOK.PerformClick()
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' The main form as Sub Main leaves it (recent files read, shown), built once.
    ''' </summary>
    Friend Sub EnsureMain()
        If EZQforms.Main IsNot Nothing AndAlso Not EZQforms.Main.IsDisposed Then Return
        For i As Integer = 0 To UBound(sFileList)
            sFileList(i) = String.Empty
        Next
        EZQforms.Main = New Main_form
        EZQforms.Main.Show()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' A new data set started the way File > New starts one, with rows of Y, X1, X2 ... typed in.
    ''' </summary>
    Friend Function NewDataSet(ParamArray rows As Double()()) As Regress_form
        EnsureMain()
        If FormExists(EZQforms.RegressForm) Then
            ProcFlags.NeedToSave = False
            EZQforms.RegressForm.Close()
        End If
        Answers.Enqueue("&No")          ' "Do you have a regression file?"
        EZQforms.Main.mnuFileNew_Click(Nothing, EventArgs.Empty)
        Dim f As Regress_form = EZQforms.RegressForm
        f.UpDown_NumberIndepedentVars.Value = rows(0).Length - 1
        f.spdData_Sheet1.RowCount = rows.Length + 1
        For r As Integer = 0 To rows.Length - 1
            For c As Integer = 0 To rows(r).Length - 1
                f.spdData_Sheet1.Cells(r + 1, c).Value = rows(r)(c)
            Next
        Next
        Said.Clear()
        Return f
    End Function

    Friend Sub Pump(Optional ms As Integer = 400)
        Dim t As Date = Date.Now.AddMilliseconds(ms)
        Do While Date.Now < t
            Application.DoEvents()
            Thread.Sleep(10)
        Loop
    End Sub

End Module
