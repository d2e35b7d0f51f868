Imports System.IO
Imports System.Threading
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' Auto teaching: a new job made in the job list (its number and name typed into the job name
''' dialog) is saved as an XML job file in the working folder, listed in the grid and read back.
''' </summary>
Public Class AutoTeachingTests

    <Fact>
    Public Sub ANewJobOfTheJobListIsSavedListedAndReadBack()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-autojob")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400))
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))
        Dim jobs As String = Path.Combine(work, "jobs")
        Directory.CreateDirectory(jobs)

        Dim gridRows As New List(Of String)
        Dim done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                              AddHandler act.Tick, Sub()
                                                       ' Not inside the display's handler, while the models are still loading (a slow machine)
                                                       If Not StartTests.Displayed Then Exit Sub
                                                       act.Stop()
                                                       ' The job name dialog is modal: it is filled in and confirmed from a timer of its own loop.
                                                       Dim answer As New System.Windows.Forms.Timer With {.Interval = 500}
                                                       AddHandler answer.Tick, Sub()
                                                                                   Dim dlg As frmAutoInputJobName = Bridavel.My.MyProject.Forms.frmAutoInputJobName
                                                                                   If Not dlg.Visible Then Exit Sub
                                                                                   answer.Stop()
                                                                                   dlg.Text1.Text = "12"
                                                                                   dlg.Text2.Text = "TESTJOB"
                                                                                   dlg.OKButton.PerformClick()
                                                                               End Sub
                                                       answer.Start()
                                                       With frmAutoJobList.Instance
                                                           .Show()
                                                           .txtFolder.Text = jobs
                                                           ' as the folder choice does: the list (kept by the form between tests) read from this folder
                                                           .RenewGrid()
                                                           .AddUnder.PerformClick()
                                                           For Each row As DataGridViewRow In .VSFlexGrid1.Rows
                                                               gridRows.Add(row.Cells(1).Value & " " & row.Cells(2).Value)
                                                           Next
                                                           ' Mono leaves the windows that a modal loop disabled disabled when the dialog ends by
                                                           ' hiding itself (as this VB6-style dialog does), and a disabled form does not close.
                                                           For Each f As Form In Application.OpenForms
                                                               f.Enabled = True
                                                           Next
                                                           .Close()
                                                       End With
                                                       frmView.Instance.Close()
                                                       frmControl.Instance.Close()
                                                       done = True
                                                   End Sub
                              act.Start()
                              StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                          End Sub)

        Assert.True(done, "the job list was used")
        Dim jobFile As String = Path.Combine(jobs, "job00012.xml")
        Assert.True(File.Exists(jobFile), "the job file is saved")
        Assert.Contains("12 TESTJOB", gridRows)
        Dim xml As New CXMLIO
        Assert.Equal(0, CInt(xml.LoadXML(jobFile)))
        Assert.Equal("TESTJOB", xml.GetJobNameByIndex(0))
        Assert.Equal(12, xml.GetJobNumberByIndex(0))
    End Sub

    ''' <summary>File > Close of the job list whose working folder (the last session's, kept in the settings) is gone.</summary>
    <Fact>
    Public Sub TheJobListClosesWhenItsWorkingFolderIsGone()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-autojob-gone")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400))
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))

        Dim closed, done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              g_RegData.JobsPath(5) = Path.Combine(work, "removed")
                              Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                              AddHandler act.Tick, Sub()
                                                       If Not StartTests.Displayed Then Exit Sub
                                                       act.Stop()
                                                       ' A warning box, where one comes, is closed from a timer of its own loop.
                                                       Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
                                                       AddHandler answer.Tick, Sub()
                                                                                   For Each f As Form In Application.OpenForms
                                                                                       If f.Visible AndAlso Not (TypeOf f Is frmAutoJobList OrElse TypeOf f Is frmView OrElse TypeOf f Is frmControl) Then f.Close() : Exit For
                                                                                   Next
                                                                               End Sub
                                                       answer.Start()
                                                       Dim list As frmAutoJobList = frmAutoJobList.Instance
                                                       list.Show()
                                                       list._mnSubFile_11.PerformClick()
                                                       answer.Stop()
                                                       closed = list.IsDisposed
                                                       If Not closed Then list.Close()
                                                       frmView.Instance.Close()
                                                       frmControl.Instance.Close()
                                                       done = True
                                                   End Sub
                              act.Start()
                              StartTests.DisplayModels(robotFile, workFile, Function() done, 60)
                          End Sub)

        Assert.True(done, "the job list was used")
        Assert.True(closed, "File > Close closed the job list")
    End Sub
End Class
