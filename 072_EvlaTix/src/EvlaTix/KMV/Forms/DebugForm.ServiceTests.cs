/*
 * Manual service checks for a debug form: each button handler asks for input through InputBox with
 * a prefilled default, builds an argument object and calls Program.Service, which every handler
 * shares. The handlers cover sensing tool settings, crane inspection records, image AI inference,
 * edge device location, work ID schedules and an object AI learning project lifecycle. Some
 * handlers act on data that others leave behind; for example, button91 and button92 work on
 * inspection records that button89 can add. In button97, each step is checked with
 * BoolMixIn.IfFalseThenException, so the first expectation that fails ends the sequence with an
 * exception.
 */
using Ralvero.Common;
using Ralvero.Common.Data;
using Ralvero.Common.Log;
using Ralvero.Common.UI;
using GalleVio.SqlServerModel;
using System;
using System.Collections.Generic;
using System.IO;
using System.Linq;
using System.Windows.Forms;


namespace EvlaTix.KMV.Forms
{
    internal partial class DebugForm : DebugFormBase
    {

        private void button87_Click(object sender, EventArgs e)
        {
            // Builds one sensing tool detail, turns it into a setting with the machine info for
            // the typed McId, and sends it as a one-element update batch.
            var detail = new GalleVio.SqlServerModel.SensingToolDetail();
            detail.McId = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");
            // ToolNo is fixed at 1, so repeated runs against the same McId use the same tool
            // number.
            detail.ToolNo = 1;
            detail.Name = InputBox.Show("Test", "Name");
            // The machine info must be fetched before FromDetail, because the setting is built
            // from both the detail and this info.
            var info = Program.Service.GetMcInfo(detail.McId);
            var setting = GalleVio.SqlServerModel.SensingToolSetting.FromDetail(detail, info);
            var args = new GalleVio.ServiceArgses.UpdateSensingToolSettingArgs();
            args.Settings.Add(setting);

            Program.Service.UpdateSensingToolSettings(args);
        }

        private void button88_Click(object sender, EventArgs e)
        {
            // SettingIds gets the single id the user types, and the prompt starts empty, so the
            // user must enter it.
            var args = new GalleVio.ServiceArgses.DeleteSensingToolSettingArgs();
            args.SettingIds.Add(InputBox.Show("", "SettingId"));
            Program.Service.DeleteSensingToolSettings(args);
        }

        private void button89_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");
            var info = Program.Service.GetMcInfo(mcid);
            // Create builds the record from the machine info. The counts are then overwritten with
            // fixed values of 60 OK, 3 gray and 2 NG.
            var r = GalleVio.AzureDb.CraneInspection.Create(info);
            r.OkCount = 60;
            r.GrayCount = 3;
            r.NgCount = 2;
            r.Detail.MailAddress = "testuser@mail.example";
            r.Inspector = "testuser";
            // Items[0] requires Create to have produced at least one detail item; otherwise
            // indexing throws.
            r.Detail.Items[0].Defect = "aaa";
            r.Detail.Items[0].Judge = GalleVio.CraneInspections.CraneInspectionJudge.Ng;
            Program.Service.AddCraneInspection(r);
        }

        private void button90_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");
            // Fetches the latest inspection for the typed McId, which is the same call button91
            // uses before it changes the record.
            var result = Program.Service.GetLastCraneInspection(mcid);
        }

        private void button91_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");

            var r = Program.Service.GetLastCraneInspection(mcid);
            // If the McId has no inspection yet, a new empty record is used, so the increments
            // start from its default counts.
            if (r == null) r = new GalleVio.AzureDb.CraneInspection();

            // Each click raises every counter by one; for example, a record with 60/3/2 becomes
            // 61/4/3 after the update.
            r.OkCount++;
            r.GrayCount++;
            r.NgCount++;
            // The mail flag is cleared before saving, along with the changes to the first item's
            // defect and judge.
            r.IsMailRequired = false;
            r.Detail.Items[0].Defect = "bbb";
            r.Detail.Items[0].Judge = GalleVio.CraneInspections.CraneInspectionJudge.Gray;
            Program.Service.UpdateCraneInspection(r);
        }

        private void button92_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");

            var con = new GalleVio.AzureDb.CraneInspectionSearchCondition();
            // Turns the McId filter on and limits it to the single McId that was typed.
            con.McIdFilterEnabled = true;
            con.SelectedMcIdList.Add(mcid);

            // The two numeric arguments are passed as 5 and 0, and only ResultList of the returned
            // result is used below.
            var result = Program.Service.SearchCraneInspection(con, 5, 0);

            // ToList with a selector collects the Id of every found inspection, and the collected
            // ids go to the mail call in one request.
            var ids = result.ResultList.ToList(x => x.Id);
            Program.Service.SendCraneInspectionMail(ids);
        }

        private void button93_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("87efa04b9bfb4a99bba64f88ff554e07", "McId");

            var con = new GalleVio.AzureDb.CraneInspectionSearchCondition();
            con.McIdFilterEnabled = true;
            con.SelectedMcIdList.Add(mcid);

            // Runs the same search as button92 but sends no mail.
            var result = Program.Service.SearchCraneInspection(con, 5, 0);
        }

        private void button94_Click(object sender, EventArgs e)
        {
            // Reads a fixed local image file and sends it, together with a fixed identifier
            // string, to the inference call.
            var file = @"D:\Desktop\testuserMC4_20240622_193050.jpg".ToFile();
            // The result holds three byte arrays (judge, source and overlay images), and each is
            // written to its own jpg in the same folder.
            var result = Program.Service.InferImageAiAlarm(file, "251106180537684_a814f59bfbfe4db9839ffbd5fbed28a7");
            @"D:\Desktop\JudgeImage.jpg".ToFile().WriteAllBytes(result.JudgeImageBytes);
            @"D:\Desktop\SrcImage.jpg".ToFile().WriteAllBytes(result.SrcImageBytes);
            @"D:\Desktop\OverlayImage.jpg".ToFile().WriteAllBytes(result.OverlayImageBytes);
            // GetDump shows the whole result, including its non-image fields, in a message box.
            MsgBox.Show(result.GetDump());
        }


        private void button95_Click(object sender, EventArgs e)
        {
            var args = new GalleVio.ServiceArgses.SetEdgeDeviceLocationArgs();
            args.EdgeDeviceId = InputBox.Show("", "EdgeDeviceId");
            // ToDbl converts the typed text to a number; the prompts are prefilled with default
            // coordinates that can be replaced.
            args.Location.Lat = InputBox.Show("35.681236", "Latitude").ToDbl();
            args.Location.Lng = InputBox.Show("139.767125", "Longitude").ToDbl();
            args.PcName = InputBox.Show("", "PcName");
            // The location type is fixed to PowerReceiverCrane and is not asked for.
            args.Type = GalleVio.ServiceArgses.EdgeDeviceLocationType.PowerReceiverCrane;
            Program.Service.SetEdgeDeviceLocation(args);
        }

        private void button24_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("9d886a76d45844ffa25f2582b5df3f99", "McId");
            var sch = Program.Service.GetWorkIdSchedule(mcid).Schedule;
            // Swaps entries 2 and 3 of the loaded schedule, which needs at least four entries.
            sch[2].Swap(sch[3]);

            // schSrc is produced by CloneAndCast from the swapped schedule and becomes the new
            // Schedule, while sch itself is sent as PrevSchedule.
            var schSrc = sch.CloneAndCast<GalleVio.Loggers.WorkIdSchedule>();
            var args = new GalleVio.ServiceArgses.SetWorkIdScheduleArgs();
            args.McId = mcid;
            args.PrevSchedule = sch;
            args.Schedule = schSrc;
            // Entry 0 gets two work ids, the YYMMDD date and a millisecond timestamp, and entries
            // 1 and 2 each get one timestamp.
            args.Schedule[0].WorkIds.CopyFrom(new string[] { DateTimeMixIn.ToYYMMDD(DateTime.Now), DateTimeMixIn.ToYYMMDD_HHMMSSFFF(DateTime.Now) });
            args.Schedule[1].WorkIds.Add(DateTimeMixIn.ToYYMMDD_HHMMSSFFF(DateTime.Now));
            args.Schedule[2].WorkIds.Add(DateTimeMixIn.ToYYMMDD_HHMMSSFFF(DateTime.Now));
            // Clearing entry 2's work ids and moving UpdatedDate 0.5 seconds later makes
            // PrevSchedule differ from what GetWorkIdSchedule returned.
            args.PrevSchedule[2].WorkIds.Clear();
            args.PrevSchedule.UpdatedDate += 0.5.Sec();
            Program.Service.SetWorkIdSchedule(args);
        }

        private void button23_Click(object sender, EventArgs e)
        {
            var mcid = InputBox.Show("9d886a76d45844ffa25f2582b5df3f99", "McId");
            // Only loads the schedule; nothing is changed or shown.
            Program.Service.GetWorkIdSchedule(mcid);
        }

        private void button97_Click(object sender, EventArgs e)
        {
            // This prefix names the test project and is used at the end to find and delete every
            // project whose name contains it, including leftovers from earlier runs.
            var testPrjName = "TestProj_AllApi_";
            var projects = new List<ObjectAiLearnProjectConfig>();
            ObjectAiLearnProjectConfig project;

            // add project.
            project = new ObjectAiLearnProjectConfig();
            // The timestamp suffix gives each run a distinct project name.
            project.ProjectName = testPrjName + DateTime.Now.ToYYMMDD_HHMMSS(true);
            // Every later step finds the project through project.ProjectId on this same config
            // object.
            Program.Service.AddObjectAiLearnProject(new GalleVio.ServiceArgses.AddObjectAiLearnProjectArgs { Config = project });

            // by ProjectId.
            BoolMixIn.IfFalseThenException(Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs()).Any(x => x.ProjectId == project.ProjectId), "Test Error.");

            // Renames the project with a fresh timestamp, adds two tags and sets 10 epochs, then
            // checks that the project is still listed after the update.
            project.ProjectName = testPrjName + DateTime.Now.ToYYMMDD_HHMMSS(true);
            project.LearnCond.AddTag("TestTagA");
            project.LearnCond.AddTag("TestTagB");
            project.LearnCond.EpochNum = 10;
            Program.Service.UpdateObjectAiLearnProject(new GalleVio.ServiceArgses.UpdateObjectAiLearnProjectArgs { Config = project });
            BoolMixIn.IfFalseThenException(Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs()).Any(x => x.ProjectId == project.ProjectId), "Test Error.");

            // Adds one image whose file and thumbnail bodies are small three-byte arrays, so the
            // readback checks below can compare them exactly.
            Program.Service.AddObjectAiLearnImages(new GalleVio.ServiceArgses.AddObjectAiLearnImagesArgs
            {
                ProjectId = project.ProjectId,
                Images = new List<GalleVio.ServiceArgses.AddObjectAiLearnImagesArgsItem>(1) 
                {
                    new GalleVio.ServiceArgses.AddObjectAiLearnImagesArgsItem
                    {
                        LocalFilePath = @"C:Test1.jpg",
                        ImageSize = new System.Drawing.Size(640, 480),
                        FileBytes = new byte[] { 0x11, 0x22, 0x33 },
                        ThumbBytes = new byte[] { 0x44, 0x55, 0x66 },
                    },
                }
            });

            var prjs = Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs());
            BoolMixIn.IfFalseThenException(prjs.Any(x => x.ProjectId == project.ProjectId), "Test Error.");
            // After the single add, the project must report 1 image and 0 annotated images.
            BoolMixIn.IfFalseThenException(prjs.Find(x => x.ProjectId == project.ProjectId).ImageCount == 1, "ImageCount");
            BoolMixIn.IfFalseThenException(prjs.Find(x => x.ProjectId == project.ProjectId).AnnotatedCount == 0, "AnnotatedCount ");

            var imgCfgs = Program.Service.GetObjectAiLearnImageConfigs(new GalleVio.ServiceArgses.GetObjectAiLearnImageConfigsArgs { ProjectId = project.ProjectId });
            // At least one image config must carry the Ralvero annotation file format.
            BoolMixIn.IfFalseThenException(imgCfgs.Any(x => x.AnnotInfo.FileFormat == ObjectAiLearnImageFileFormat.Ralvero), "Test Error.");
            // Reading the full image must return 11 22 33 as the first result's bytes, and the
            // thumbnail read below must return 44 55 66, showing that the two bodies are stored
            // separately.
            BoolMixIn.IfFalseThenException(Program.Service.ReadObjectAiLearnImageFiles(new GalleVio.ServiceArgses.ReadObjectAiLearnImageFilesArgs 
            { 
                ProjectId= project.ProjectId,
                ImageIds = imgCfgs.ToList(x=>x.ImageId),
                IsThumb = false
            }).First().Bytes.SequenceEqual(new byte[] { 0x11, 0x22, 0x33 }), "Test Error.");
            BoolMixIn.IfFalseThenException(Program.Service.ReadObjectAiLearnImageFiles(new GalleVio.ServiceArgses.ReadObjectAiLearnImageFilesArgs
            {
                ProjectId = project.ProjectId,
                ImageIds = imgCfgs.ToList(x => x.ImageId),
                IsThumb = true
            }).First().Bytes.SequenceEqual(new byte[] { 0x44, 0x55, 0x66 }), "Test Error.");

            // Labels the first image with the first tag and a 300x400 rectangle at (100, 200),
            // then saves the configs. The recount below expects AnnotatedCount to go from 0 to 1
            // while ImageCount stays 1.
            imgCfgs.First().AnnotInfo.AddLabel(project.LearnCond.Tags.First()).Rect = new System.Drawing.Rectangle(100, 200, 300, 400);
            Program.Service.UpdateObjectAiLearnImageConfigs(new GalleVio.ServiceArgses.UpdateObjectAiLearnImageConfigsArgs { Configs = imgCfgs });

            prjs = Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs());
            BoolMixIn.IfFalseThenException(prjs.Find(x => x.ProjectId == project.ProjectId).ImageCount == 1, "ImageCount");
            BoolMixIn.IfFalseThenException(prjs.Find(x => x.ProjectId == project.ProjectId).AnnotatedCount == 1, "AnnotatedCount ");

            // Deletes all images of the project by id, after which the config list for the project
            // must be empty.
            Program.Service.DeleteObjectAiLearnImages(new GalleVio.ServiceArgses.DeleteObjectAiLearnImagesArgs
            {
                ImageIds = imgCfgs.ToList(x => x.ImageId),
            });
            imgCfgs = Program.Service.GetObjectAiLearnImageConfigs(new GalleVio.ServiceArgses.GetObjectAiLearnImageConfigsArgs { ProjectId = project.ProjectId });
            BoolMixIn.IfFalseThenException(!imgCfgs.Any(), "Test Error.");

            // Adds ten images with one call each; the loop value only changes the local file name,
            // and the byte bodies are the same.
            foreach (var loop in 10.Times())
            {
                Program.Service.AddObjectAiLearnImages(new GalleVio.ServiceArgses.AddObjectAiLearnImagesArgs
                {
                    ProjectId = project.ProjectId,
                    Images = new List<GalleVio.ServiceArgses.AddObjectAiLearnImagesArgsItem>(1)
                    {
                        new GalleVio.ServiceArgses.AddObjectAiLearnImagesArgsItem
                        {
                            LocalFilePath = $"C:Test{loop}.jpg",
                            ImageSize = new System.Drawing.Size(640, 480),
                            FileBytes = new byte[] { 0x11, 0x22, 0x33 },
                            ThumbBytes = new byte[] { 0x44, 0x55, 0x66 },
                        },
                    }
                });
            }
            imgCfgs = Program.Service.GetObjectAiLearnImageConfigs(new GalleVio.ServiceArgses.GetObjectAiLearnImageConfigsArgs { ProjectId = project.ProjectId });
            // Gives every returned image the same label and saves them all in one update, so the
            // learning run has annotated images.
            foreach (var loop in imgCfgs)
            {
                loop.AnnotInfo.AddLabel(project.LearnCond.Tags.First()).Rect = new System.Drawing.Rectangle(100, 200, 300, 400);
            }
            Program.Service.UpdateObjectAiLearnImageConfigs(new GalleVio.ServiceArgses.UpdateObjectAiLearnImageConfigsArgs { Configs = imgCfgs });


            // Start Learning.
            Program.Service.StartObjectAiLearning(project.ProjectId);
            // Polls this project's result once a second and logs its state until the state is no
            // longer Learning; there is no timeout, so the loop waits as long as Learning is
            // reported.
            while (true)
            {
                var result = Program.Service.GetObjectAiLearnResults(new GalleVio.ServiceArgses.GetObjectAiLearnResultsArgs { ProjectIds = new List<string> { project.ProjectId } }).First();
                Program.AddLog("GetObjectAiLearnResults : " + new { result.ProjectId, result.LearnId, result.State, result.EpochProgress, result.CompleteDate }.GetDump());
                if (result.State != ObjectAiLearnState.Learning) break;
                TimeSpanMixIn.Sleep(1.Sec());
            }

            // Read Model.
            var modelPth = Program.Service.ReadObjectAiLearnModelFile(new GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs { FileType = ObjectAiLearnModelFileType.Pth, ProjectId = project.ProjectId });
            // The model bytes are logged as a hex string next to the existence flag and file name.
            Program.AddLog("ReadObjectAiLearnModelFile [PTH] : " + new { modelPth.Exist, modelPth.FileName, Bytes = modelPth.Bytes.ToHexStr() }.GetDump());
            var modelOnnx = Program.Service.ReadObjectAiLearnModelFile(new GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs { FileType = ObjectAiLearnModelFileType.Onnx, ProjectId = project.ProjectId });
            Program.AddLog("ReadObjectAiLearnModelFile [ONNX] : " + new { modelOnnx.Exist, modelOnnx.FileName, Bytes = modelOnnx.Bytes.ToHexStr() }.GetDump());

            // Cancel Learning.
            Program.Service.StartObjectAiLearning(project.ProjectId);
            // Learning is started again and cancelled at once, and the same polling loop then
            // waits for the state to leave Learning.
            Program.Service.CancelObjectAiLearning(project.ProjectId);
            while (true)
            {
                var result = Program.Service.GetObjectAiLearnResults(new GalleVio.ServiceArgses.GetObjectAiLearnResultsArgs { ProjectIds = new List<string> { project.ProjectId } }).First();
                Program.AddLog("GetObjectAiLearnResults : " + new { result.ProjectId, result.LearnId, result.State, result.EpochProgress, result.CompleteDate }.GetDump());
                if (result.State != ObjectAiLearnState.Learning) break;
                TimeSpanMixIn.Sleep(1.Sec());
            }

            // Read Model (Same).
            modelPth = Program.Service.ReadObjectAiLearnModelFile(new GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs { FileType = ObjectAiLearnModelFileType.Pth, ProjectId = project.ProjectId });
            // The model files are read and logged in the same form as before the cancel, so the
            // two log entries can be compared.
            Program.AddLog("ReadObjectAiLearnModelFile [PTH] : " + new { modelPth.Exist, modelPth.FileName, Bytes = modelPth.Bytes.ToHexStr() }.GetDump());
            modelOnnx = Program.Service.ReadObjectAiLearnModelFile(new GalleVio.ServiceArgses.ReadObjectAiLearnModelFileArgs { FileType = ObjectAiLearnModelFileType.Onnx, ProjectId = project.ProjectId });
            Program.AddLog("ReadObjectAiLearnModelFile [ONNX] : " + new { modelOnnx.Exist, modelOnnx.FileName, Bytes = modelOnnx.Bytes.ToHexStr() }.GetDump());

            // Delete Project.
            Program.Service.DeleteObjectAiLearnProject(new GalleVio.ServiceArgses.DeleteObjectAiLearnProjectArgs { ProjectId = project.ProjectId });
            // Once the project is deleted, it must no longer appear in the project list.
            BoolMixIn.IfFalseThenException(!Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs()).Any(x => x.ProjectId == project.ProjectId), "Test Error.");

            // Remove all Test projects.
            foreach (var p in Program.Service.GetObjectAiLearnProjcets(new GalleVio.ServiceArgses.GetObjectAiLearnProjectsArgs()).Where(x => x.ProjectName.Contains(testPrjName)).ToList())
            {
                // ToList takes a snapshot of the matching projects before the loop, so the list
                // being iterated is not the one the deletions change.
                Program.Service.DeleteObjectAiLearnProject(new GalleVio.ServiceArgses.DeleteObjectAiLearnProjectArgs { ProjectId = p.ProjectId });
            }
        }
    }
}
