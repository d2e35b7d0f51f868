Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports Bridavel
Imports Xunit

''' <summary>
''' The job list's «job creation» (File item 8) run to its end on a job of the list: the job text is
''' written into a new folder under the chosen one, then «krots file creation» (ConvertAllTextFile1)
''' hands it to krotsdll (here its stand-in, stubs/krotsdll), which writes the robot's job file
''' BD000\J-0C.RBT of job 12 there.
''' </summary>
Public Class KrotsFileTests

    <Fact>
    Public Sub JobCreationWritesTheKrotsFilesOfItsJobs()
        Dim exeDir As String = Path.GetDirectoryName(GetType(CFile).Assembly.Location)
        File.WriteAllText(Path.Combine(exeDir, "robot.csv"), "NAME,TYPE" & vbLf & "TESTROBOT,13" & vbLf)
        ' The stand-in stands beside the exe; the test host runs a shadow copy of it.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "libkrotsdll.so"), Path.Combine(exeDir, "libkrotsdll.so"), True)
        Dim work As String = Path.Combine(Path.GetTempPath(), "bridavel-krots")
        If Directory.Exists(work) Then Directory.Delete(work, True)
        Directory.CreateDirectory(work)
        Environment.SetEnvironmentVariable("TEMP", work)
        Dim robotFile As String = Path.Combine(work, "Test.ROBO")
        Dim workFile As String = Path.Combine(work, "Test.WORK")
        File.WriteAllText(robotFile, StartTests.ModelFile("TestRobot", "BASE", "FF3060C0", -200, -200, 0, 400))
        File.WriteAllText(workFile, StartTests.ModelFile("TestWork", "PLATE", "FFC08030", 600, -300, 0, 600))
        Dim jobs As String = Path.Combine(work, "jobs")
        Directory.CreateDirectory(jobs)

        Dim messages As New List(Of String)
        Dim done As Boolean
        StartTests.RunSta(Sub()
                              StartTests.StartBehindLicenceCheck(exeDir)
                              ' The dialogs of the run are answered from a timer of their own loops: the new job's number
                              ' and name; the output folder (the one offered); a message is noted and confirmed.
                              Dim answer As New System.Windows.Forms.Timer With {.Interval = 300}
                              AddHandler answer.Tick, Sub()
                                                          For Each f As Form In Application.OpenForms
                                                              If Not f.Visible OrElse TypeOf f Is frmAutoJobList OrElse TypeOf f Is frmView OrElse TypeOf f Is frmControl Then Continue For
                                                              If TypeOf f Is frmAutoInputJobName Then
                                                                  Dim dlg As frmAutoInputJobName = CType(f, frmAutoInputJobName)
                                                                  dlg.Text1.Text = "12"
                                                                  dlg.Text2.Text = "TESTJOB"
                                                                  dlg.OKButton.PerformClick()
                                                                  Exit For
                                                              End If
                                                              messages.Add(f.GetType().Name & ": " & CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)?.GetValue(f)))
                                                              Dim ok As Button = AllButtons(f).FirstOrDefault(Function(b) b.Text.Replace("&", "") = "OK" OrElse b.Text.Replace("&", "") = "Yes")
                                                              If ok IsNot Nothing Then ok.PerformClick() Else f.Close()
                                                              Exit For
                                                          Next
                                                      End Sub
                              answer.Start()
                              Dim act As New System.Windows.Forms.Timer With {.Interval = 3000}
                              AddHandler act.Tick, Sub()
                                                       act.Stop()
                                                       With frmAutoJobList.Instance
                                                           .Show()
                                                           .txtFolder.Text = jobs
                                                           ' as the folder choice does: the list (kept by the form between tests) read from this folder
                                                           .RenewGrid()
                                                           .AddUnder.PerformClick()
                                                           ' Mono leaves the windows that the job name dialog's modal loop disabled disabled.
                                                           For Each f As Form In Application.OpenForms
                                                               f.Enabled = True
                                                           Next
                                                           .VSFlexGrid1.Rows(0).Selected = True
                                                           .mnSubFile_Click(.mnSubFile(8), EventArgs.Empty)
                                                           For Each f As Form In Application.OpenForms
                                                               f.Enabled = True
                                                           Next
                                                           .Close()
                                                       End With
                                                       answer.Stop()
                                                       frmView.Instance.Close()
                                                       frmControl.Instance.Close()
                                                       done = True
                                                   End Sub
                              act.Start()
                              StartTests.DisplayModels(robotFile, workFile, Function() done, 90)
                          End Sub)

        Assert.True(done, "the job list was used")
        Dim made As String() = Directory.GetDirectories(jobs)
        Assert.True(made.Length = 1, "one output folder; messages: " & String.Join(" | ", messages))
        Dim text As String = Path.Combine(made(0), "job00012.txt")
        Dim krots As String = Path.Combine(made(0), "BD000", "J-0C.RBT")
        Assert.True(File.Exists(krots), "the krots file of job 12; messages: " & String.Join(" | ", messages))
        Assert.Equal(File.ReadAllText(text), File.ReadAllText(krots))
    End Sub

    Private Shared Function AllButtons(ByVal parent As Control) As IEnumerable(Of Button)
        Dim found As New List(Of Button)
        For Each c As Control In parent.Controls
            If TypeOf c Is Button Then found.Add(CType(c, Button))
            found.AddRange(AllButtons(c))
        Next
        Return found
    End Function
End Class
