Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' Auto teaching step editing: a job of the job list opened in the job window, steps added through
''' its edit menu and the step input window (a linear move, then an output), the move's speed
''' changed through its own dialog, the job saved and read back; a weld step's passes copied and pasted
''' in its weld data window.
''' </summary>
Public Class StepEditingTests
    Private Const Flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Instance

    Private Shared Function Field(Of T)(ByVal f As Object, ByVal name As String) As T
        Return CType(f.GetType().GetField(name, Flags).GetValue(f), T)
    End Function

    <Fact>
    Public Sub StepsAddedAndEditedInTheJobWindowAreSavedInTheJob()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        ' A welding robot (type 13): ten unused fields, the joints' limits, its link lengths (mm) and self-check values.
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13,0,0,0,0,0,0,0,0,0,0,-170,170,-90,150,-80,190,-180,180,-130,130,-360,360," &
                          "500,600,700,100,100,0,0,150,0,0,0,0,0,100,0,0,0,0" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-steps")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400) & "'###RobotInfo###TESTROBOT,0,0,150,0,0,0,0" & vbCrLf)
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))
        Dim jobs As String = Path.Combine(work, "jobs")
        Directory.CreateDirectory(jobs)

        Dim rows As New List(Of String)
        Dim stick As String = Nothing
        Dim nextJob As Boolean
        Dim pasted As String = Nothing
        Dim failure As Exception = Nothing
        Dim refusing As Boolean
        Dim refused As New List(Of String)
        Dim done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              ' A message box that comes up fails the job with its text.
                              Dim watch As New System.Windows.Forms.Timer With {.Interval = 300}
                              AddHandler watch.Tick, Sub()
                                                         For Each f As Form In Application.OpenForms
                                                             If f.Visible AndAlso (TypeOf f Is frmMsgBox OrElse f.GetType().Name.Contains("MessageBox")) Then
                                                                 Dim msg As String = "message: " & f.Text & " " & CStr(If(f.GetType().GetField("msgbox_text", Flags), f.GetType().GetField("message", Flags))?.GetValue(f)) & " " & String.Join(" ", f.Controls.Cast(Of Control)().Select(Function(c) c.Text))
                                                                 If refusing Then
                                                                     refused.Add(msg)
                                                                 ElseIf failure Is Nothing Then
                                                                     failure = New Exception(msg)
                                                                 End If
                                                                 f.Close()
                                                                 Exit For
                                                             End If
                                                         Next
                                                     End Sub
                              watch.Start()
                              Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                              AddHandler act.Tick, Sub()
                                                       act.Stop()
                                                       Try
                                                           Dim answer As New System.Windows.Forms.Timer With {.Interval = 500}
                                                           AddHandler answer.Tick, Sub()
                                                                                       Dim dlg As frmAutoInputJobName = Bridavel.My.MyProject.Forms.frmAutoInputJobName
                                                                                       If Not dlg.Visible Then Exit Sub
                                                                                       answer.Stop()
                                                                                       dlg.Text1.Text = "7"
                                                                                       dlg.Text2.Text = "STEPJOB"
                                                                                       dlg.OKButton.PerformClick()
                                                                                   End Sub
                                                           answer.Start()
                                                           Dim list As frmAutoJobList = frmAutoJobList.Instance
                                                           list.Show()
                                                           list.txtFolder.Text = jobs
                                                           list.AddUnder.PerformClick()
                                                           For Each f As Form In Application.OpenForms
                                                               f.Enabled = True
                                                           Next
                                                           ' The job opened in the job window by a double click on its row.
                                                           list.VSFlexGrid1.ClearSelection()
                                                           list.VSFlexGrid1.Rows(0).Selected = True
                                                           GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(list.VSFlexGrid1, {EventArgs.Empty})
                                                           Dim win As frmAutoJobWindow = frmAutoJobWindow.Instance
                                                           Assert.True(win.Visible, "the job window is shown")

                                                           ' Edit > add a step: a linear move, then an output below it.
                                                           win._mnSubEdit_3.PerformClick()
                                                           Dim inp As frmStepInp = frmStepInp.Instance
                                                           Assert.True(inp.Visible, "the step input window is shown")
                                                           Dim cmds As ListBox = Field(Of ListBox)(inp, "lstCmd")
                                                           Dim ok As Button = Field(Of Button)(inp, "_cmdOK")
                                                           ok.PerformClick()
                                                           cmds.SelectedIndex = cmds.Items.IndexOf(g_ITbl.GetInstName(g_ITbl.mc_WeldCond))
                                                           Dim weld As frmInpWeld = Field(Of frmInpWeld)(inp, "m_Dlg")
                                                           weld.TextBox1.Text = "180"
                                                           weld.TextBox2.Text = "21.5"
                                                           weld.TextBox3.Text = "60"
                                                           ok.PerformClick()
                                                           cmds.SelectedIndex = cmds.Items.Cast(Of String)().ToList().FindIndex(Function(s) s.Contains("出力") OrElse s.ToUpper().Contains("OUT"))
                                                           Dim di As frmInpDi = Field(Of frmInpDi)(inp, "m_Dlg")
                                                           di.TextBox1.Text = "5"
                                                           di.OptionBtn2.Checked = True
                                                           ok.PerformClick()
                                                           inp.Close()

                                                           ' Edit > change the move: its speed becomes 25.
                                                           win.VSFlexGrid1.ClearSelection()
                                                           win.VSFlexGrid1.Rows(0).Selected = True
                                                           win._mnSubEdit_0.PerformClick()
                                                           Dim speed As TextBox = CType(GetType(frmInpBase).GetField("m_Boxes", Flags).GetValue(Field(Of Form)(frmStepInp.Instance, "m_Dlg")), List(Of TextBox))(0)
                                                           speed.Text = "25"
                                                           Field(Of Button)(frmStepInp.Instance, "_cmdOK").PerformClick()
                                                           For Each r As DataGridViewRow In win.VSFlexGrid1.Rows
                                                               rows.Add(String.Join("|", r.Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value))))
                                                           Next
                                                           win._Btn6.PerformClick()    ' save

                                                           ' An external-axis arc added as the last step, still without its end:
                                                           ' the save is refused and the job on disk keeps its three steps.
                                                           win.VSFlexGrid1.ClearSelection()
                                                           win.VSFlexGrid1.Rows(2).Selected = True
                                                           win._mnSubEdit_3.PerformClick()
                                                           cmds = Field(Of ListBox)(frmStepInp.Instance, "lstCmd")
                                                           cmds.SelectedIndex = cmds.Items.IndexOf(g_ITbl.GetInstName(g_ITbl.EX_ARC2))
                                                           Field(Of Button)(frmStepInp.Instance, "_cmdOK").PerformClick()
                                                           frmStepInp.Instance.Close()
                                                           refusing = True
                                                           win._Btn6.PerformClick()    ' save
                                                           win.Close()
                                                           ' A job of the folder that holds a stick search, opened in the job window: its row names the stick setting.
                                                           File.WriteAllText(Path.Combine(jobs, "job00008.xml"), "<?xml version=""1.0"" encoding=""Shift_JIS""?><Root Version=""1.0.0.0""><Job JobName=""STICKJOB"" JobNumber=""8"" World=""1"" Tool=""1"" AreaCheck=""0"" Axis=""M---------"" RbtType=""13"">" &
                                                                             "<SrchSft Name="""" Method=""Para""><Stick3 Name="""" Speed=""10"" MaxDownDir=""50"" MaxCrossDir=""20"" Dtct=""5"" /></SrchSft></Job></Root>")
                                                           list.RenewGrid()
                                                           list.VSFlexGrid1.ClearSelection()
                                                           list.VSFlexGrid1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "8").Selected = True
                                                           GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(list.VSFlexGrid1, {EventArgs.Empty})
                                                           stick = CStr(frmAutoJobWindow.Instance.VSFlexGrid1.Rows(0).Cells(1).Value)
                                                           ' The next job with steps, searched from that job's row (the second), is that job.
                                                           nextJob = list.NextJob() AndAlso list.g_JobNumber = 8 AndAlso list.VSFlexGrid1.SelectedRows(0).Index = 1
                                                           ' Its file replaced by a folder: the save cannot write it, and says so.
                                                           File.Delete(Path.Combine(jobs, "job00008.xml"))
                                                           Directory.CreateDirectory(Path.Combine(jobs, "job00008.xml"))
                                                           frmAutoJobWindow.Instance._Btn6.PerformClick()    ' save
                                                           frmAutoJobWindow.Instance.Close()
                                                           ' A job file without the xml declaration: listed, opened and saved with its job.
                                                           File.WriteAllText(Path.Combine(jobs, "job00009.xml"), "<Root><Job JobName=""BAREJOB"" JobNumber=""9"" World=""1"" Tool=""1"" AreaCheck=""0"" Axis=""M---------"" RbtType=""13"" /></Root>")
                                                           refusing = False
                                                           list.RenewGrid()
                                                           list.VSFlexGrid1.ClearSelection()
                                                           list.VSFlexGrid1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "9").Selected = True
                                                           GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(list.VSFlexGrid1, {EventArgs.Empty})
                                                           frmAutoJobWindow.Instance._Btn6.PerformClick()    ' save
                                                           frmAutoJobWindow.Instance.Close()
                                                           ' A weld step of three passes (currents 100, 200, 300), its weld data window opened by a double click on it.
                                                           File.WriteAllText(Path.Combine(jobs, "job00010.xml"), "<?xml version=""1.0""?><Root><Job JobName=""WELDJOB"" JobNumber=""10"" World=""1"" Tool=""1"" AreaCheck=""0"" Axis=""M---------"" RbtType=""13"">" &
                                                                             "<WeldGroup USER_MOVETYPE=""L"" USER_TEMPLATE_POINT=""2"" Px1=""1"" Px2=""2""><StdPass CUR=""100""/><StdPass CUR=""200""/><StdPass CUR=""300""/></WeldGroup></Job></Root>")
                                                           list.RenewGrid()
                                                           list.VSFlexGrid1.ClearSelection()
                                                           list.VSFlexGrid1.Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(1).Value) = "10").Selected = True
                                                           GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(list.VSFlexGrid1, {EventArgs.Empty})
                                                           GetType(Control).GetMethod("OnDoubleClick", Flags).Invoke(frmAutoJobWindow.Instance.VSFlexGrid1, {EventArgs.Empty})
                                                           Dim data As frmAutoWeldData = frmAutoWeldData.Instance
                                                           Assert.True(data.Visible, "the weld data window is shown")
                                                           ' The three passes dragged over from the first (the current cell), copied; then the second clicked and the copy pasted over it.
                                                           data.Grid1.CurrentCell = data.Grid1.Rows(7).Cells(0)
                                                           For c As Integer = 0 To 2
                                                               data.Grid1.Rows(7).Cells(c).Selected = True
                                                           Next
                                                           data._mnSubEdit_6.PerformClick()    ' copy
                                                           data.Grid1.ClearSelection()
                                                           data.Grid1.Rows(7).Cells(1).Selected = True
                                                           data.Grid1.CurrentCell = data.Grid1.Rows(7).Cells(1)
                                                           data._mnSubEdit_9.PerformClick()    ' paste
                                                           pasted = String.Join(",", data.Grid1.Rows(7).Cells.Cast(Of DataGridViewCell)().Select(Function(c) CStr(c.Value)))
                                                           refusing = True    ' the question to save the paste is closed unanswered
                                                           frmAutoJobWindow.Instance.Close()
                                                           list.Close()
                                                       Catch ex As Exception
                                                           If failure Is Nothing Then failure = ex
                                                       End Try
                                                       For Each f As Form In Application.OpenForms
                                                           f.Enabled = True
                                                       Next
                                                       frmView.Instance.Close()
                                                       frmControl.Instance.Close()
                                                       done = True
                                                   End Sub
                              act.Start()
                              StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                          End Sub)

        If failure IsNot Nothing Then Throw New Exception("the step editing failed", failure)
        Assert.True(done, "the job window was used")
        Assert.Equal(3, rows.Count)
        Assert.Contains(refused, Function(m) m.Contains("EXARC2"))
        Assert.Contains(refused, Function(m) m.Contains("SaveXML"))
        Assert.Equal(Bridavel.My.Resources.ResourceManager.GetString("FA_StepInp_09"), stick)
        Assert.True(nextJob, "the next job is the stick job on the second row")
        Assert.Contains("Speed 25", rows(0))
        Dim xml As New CXMLIO
        Assert.Equal(0, CInt(xml.LoadXML(Path.Combine(jobs, "job00007.xml"))))
        Assert.Equal(3, xml.GetTotalNumStepByIndex(0))
        Assert.Equal(g_ITbl.mc_InstMOVL, xml.GetInstID(0, 0))
        Assert.Equal("25", xml.GetInstAttribute(0, 0, "Speed"))
        Assert.Equal(g_ITbl.mc_WeldCond, xml.GetInstID(0, 1))
        Assert.Equal("180", xml.GetTypeAttribute(0, 1, g_ITbl.m_WELD.mc_TypeSet, "A"))
        Assert.Equal("21.5", xml.GetTypeAttribute(0, 1, g_ITbl.m_WELD.mc_TypeSet, "V"))
        Assert.Equal(g_ITbl.mc_InstOut, xml.GetInstID(0, 2))
        Assert.Equal("5", xml.GetTypeAttribute(0, 2, "IO", "Number"))
        Assert.Equal("OFF", xml.GetTypeAttribute(0, 2, "IO", "OnOff"))
        Assert.Equal(0, CInt(xml.LoadXML(Path.Combine(jobs, "job00009.xml"))))
        Assert.Equal("BAREJOB", xml.GetJobNameByIndex(0))
        Assert.Equal("100,100,200,300", pasted)
    End Sub

    <Fact>
    Public Sub DeletedPassesAndJobsOfAJobAreRestoredByUndoAndTheStepClipboardCleared()
        Dim file As String = Path.Combine(Path.GetTempPath(), "bridavel-undo.xml")
        IO.File.WriteAllText(file, "<?xml version=""1.0""?><Root><Job JobName=""A"" JobNumber=""5""><Step><StdPass/></Step></Job>" &
                             "<Job JobName=""B"" JobNumber=""9""><Step><StdPass/><StdPass/></Step></Job><Job JobName=""C"" JobNumber=""12""/></Root>")
        Dim xml As New CXMLIO
        Assert.Equal(0, CInt(xml.LoadXML(file)))
        ' A pass of job 9 deleted, then put back by the undo with its default arguments.
        xml.DeletePath(1, 0, {1}, 1)
        Assert.Equal(1, xml.GetWeldPathCount(1, 0))
        Assert.Equal({1}, xml.DeletePathCancel())
        Assert.Equal(2, xml.GetWeldPathCount(1, 0))
        ' Jobs 5 and 12 deleted together, then both put back in their places.
        xml.DeleteJob({0, 2})
        Assert.Equal({0, 2}, xml.DeleteJobCancel())
        Assert.Equal({5, 9, 12}, {xml.GetJobNumberByIndex(0), xml.GetJobNumberByIndex(1), xml.GetJobNumberByIndex(2)})
        ' Steps copied twice, then the step clipboard cleared: nothing is left to paste.
        xml.CopyStep(0, 0, 1)
        xml.CopyStep(1, 0, 1)
        xml.ClearCopiedStep()
        Assert.False(xml.GetCopyStepEnable())
    End Sub
End Class
