using System;
using System.Collections.Generic;
using System.IO;
using System.Text;
using System.Xml;
using OpenTK;
using SysaDex;
using SysaDex.Properties;

namespace LANMEVEL
{
    /// <summary>
    /// Writes the LANMEVEL project folder: the project XML (robot, axes with their limits, parts,
    /// work part and teaching points in the work's coordinates), one BTX file of triangles for each
    /// part with a surface on the chosen layers, and the ITL job file through ITLFileWriter.
    /// BTX layout (little endian): int32 triangle count, then 9 float32 (3 vertices x,y,z) each.
    /// </summary>
    public class VirfitWriter
    {
        public Converter Conv;
        public string OutputFolder;
        public string Project;
        public MachineData MacData;
        public RobotDefinition RobotDef;
        public ConfigData Config;
        public int RobotNo;
        public OLTPart RobotModel;
        public OLTPart TorchPart;
        public OLTPart WorkModel;
        public OLTPart WorkPart;
        public TeachPointFile TeachingPoints;
        public List<int> TargetRobotLayers;
        public List<int> TargetWorkLayers;
        public ITLSetting itlSetting;

        /// <summary>BTX file names, relative to OutputFolder.</summary>
        public List<string> BTXFiles = new List<string>();

        public void WriteXMLFile()
        {
            if (string.IsNullOrEmpty(Project) || Project.IndexOfAny(Path.GetInvalidFileNameChars()) >= 0)
            {
                Logger.SetErrorMessageAndThrow(string.Format(Resources.ErrVirfitProjectInvalid, Project));
            }
            List<OLTPart> robotJoints = RobotModel.GetJointLists()[0];
            List<OLTPart> workJoints = WorkModel.GetSingleJointList() ?? new List<OLTPart>();
            WPTXTFile points = ToWorkPoints(robotJoints, workJoints);

            // BTX files
            List<OLTPart> robotParts = new List<OLTPart>();
            RobotModel.GetParts(robotParts);
            List<OLTPart> workParts = new List<OLTPart>();
            WorkModel.GetParts(workParts);
            BTXFiles.Clear();
            WriteBTXFiles(robotParts, "R", TargetRobotLayers);
            WriteBTXFiles(workParts, "W", TargetWorkLayers);

            // ITL file
            string itlPath = Conv.GetITLFullpath();
            try
            {
                ITLFileWriter itlWriter = new ITLFileWriter();
                itlWriter.OutputFile = itlPath;
                itlWriter.TeachingPoints = points;
                itlWriter.itlSetting = itlSetting;
                itlWriter.Config = Config;
                itlWriter.MaxAxis = robotJoints.Count + workJoints.Count;
                itlWriter.WriteITLFile();
            }
            catch (Exception)
            {
                Logger.SetErrorMessage(string.Format(Resources.ErrITLSaveFailed, itlPath));
                throw;
            }

            // project XML
            string xmlPath = Path.Combine(OutputFolder, Project + ".xml");
            try
            {
                XmlWriterSettings settings = new XmlWriterSettings();
                settings.Indent = true;
                settings.Encoding = new UTF8Encoding(false);
                using (XmlWriter w = XmlWriter.Create(xmlPath, settings))
                {
                    w.WriteStartElement("Project");
                    w.WriteAttributeString("name", Project);
                    w.WriteAttributeString("itl", Path.GetFileName(itlPath));

                    OLTModelInfoRobotInfo info = Conv.RobotInfo;
                    w.WriteStartElement("Robot");
                    w.WriteAttributeString("name", RobotDef.RobotName);
                    w.WriteAttributeString("modelType", info.RobotType);
                    w.WriteAttributeString("no", RobotNo.ToString());
                    w.WriteAttributeString("pos", Vec(info.XYZ));
                    w.WriteAttributeString("rot", Vec(info.ABC));
                    w.WriteAttributeString("L", Vec(new double[] { RobotDef.L1, RobotDef.L2, RobotDef.L3, RobotDef.L4, RobotDef.L5, RobotDef.L8, RobotDef.L9 }));
                    WriteAxes(w, robotJoints);
                    w.WriteStartElement("Torch");
                    w.WriteAttributeString("part", TorchPart.PartInfo.Name);
                    w.WriteAttributeString("pos", Vec(TorchPart.PartInfo.Pos));
                    w.WriteAttributeString("vec", Vec(TorchPart.PartInfo.Vec));
                    w.WriteEndElement();
                    w.WriteEndElement();

                    w.WriteStartElement("Work");
                    w.WriteAttributeString("part", WorkPart.PartInfo.Name);
                    w.WriteAttributeString("id", "W" + workParts.IndexOf(WorkPart));
                    WriteAxes(w, workJoints);
                    w.WriteEndElement();

                    w.WriteStartElement("Parts");
                    WriteParts(w, robotParts, "R", TargetRobotLayers);
                    WriteParts(w, workParts, "W", TargetWorkLayers);
                    w.WriteEndElement();

                    w.WriteStartElement("Points");
                    foreach (WPTXTData p in points.Points)
                    {
                        // EulerToMatrix gives the transposed angle matrix with its columns turned
                        // (X <- Z, Z <- -X); undo both so MatrixToAngles gives the point's angles back.
                        Matrix4d turn = new Matrix4d(0, 0, 1, 0, 0, 1, 0, 0, -1, 0, 0, 0, 0, 0, 0, 1);
                        double a, b, c;
                        MathUtil.MatrixToAngles(Matrix4d.Transpose(p.Point.TorchMatrix * turn), out a, out b, out c);
                        w.WriteStartElement("Point");
                        w.WriteAttributeString("no", p.No.ToString());
                        w.WriteAttributeString("method", p.Interpolation);
                        w.WriteAttributeString("pos", Vec(p.Point.TorchMatrix.Row3.Xyz));
                        w.WriteAttributeString("rot", Vec(new double[] { a * 180.0 / Math.PI, b * 180.0 / Math.PI, c * 180.0 / Math.PI }));
                        w.WriteAttributeString("uv", Vec(new double[] { p.Point.PositionerAngle.X, p.Point.PositionerAngle.Y }));
                        w.WriteEndElement();
                    }
                    w.WriteEndElement();
                    w.WriteEndElement();
                }
            }
            catch (Exception)
            {
                Logger.SetErrorMessage(string.Format(Resources.ErrXMLSaveFailed, xmlPath));
                throw;
            }
        }

        /// <summary>
        /// Writes the joint values of each teaching point to DebugAxis.csv beside the exe; nothing
        /// when they were not captured.
        /// </summary>
        public void DebugDumpAxis(List<double[]> jointValues)
        {
            if (jointValues == null)
            {
                return;
            }
            StringBuilder sb = new StringBuilder("1,2,3,4,5,6,R,S,T,U,V\n");
            foreach (double[] values in jointValues)
            {
                sb.AppendLine(string.Join(",", Array.ConvertAll(values, v => MathUtil.DoubleToString(v, 4))));
            }
            File.WriteAllText(FileUtil.GetLogDumpAxisFilePath(), sb.ToString());
        }

        /// <summary>
        /// Teaching points in the work's coordinates. A .ptxt point (robot coordinates) is moved
        /// by the robot's placement and traveling axes into the world, then into the work by the
        /// positioner angles (WorldToWork).
        /// </summary>
        private WPTXTFile ToWorkPoints(List<OLTPart> robotJoints, List<OLTPart> workJoints)
        {
            WPTXTFile wptxt = TeachingPoints as WPTXTFile;
            if (wptxt != null)
            {
                return wptxt;
            }
            PTXTFile ptxt = (PTXTFile)TeachingPoints;
            wptxt = new WPTXTFile(ptxt.RobotNo);

            OLTModelInfoRobotInfo info = Conv.RobotInfo;
            Matrix4d robotBase = Matrix4d.CreateRotationX(info.ABC.X) * Matrix4d.CreateRotationY(info.ABC.Y)
                * Matrix4d.CreateRotationZ(info.ABC.Z) * Matrix4d.CreateTranslation(info.XYZ);
            OLTModelInfo0 u = FindAxis(workJoints, Consts.Axis_WFT);
            OLTModelInfo0 v = FindAxis(workJoints, Consts.Axis_WFTH);
            Matrix4d matWork = WorkPart.CalcPartMatrix();

            foreach (PTXTData p in ptxt.Points)
            {
                Vector3d travel = Vector3d.Zero;
                double[] rst = { p.Point.TravelingAxis.X, p.Point.TravelingAxis.Y, p.Point.TravelingAxis.Z };
                for (int i = 0; i < 3; i++)
                {
                    OLTModelInfo0 axis = FindAxis(robotJoints, Consts.Axis_Pos_R + i);
                    if (axis != null)
                    {
                        travel += axis.Vec * rst[i];
                    }
                }
                Matrix4d world = p.Point.RobotCoord * robotBase * Matrix4d.CreateTranslation(travel);
                Matrix4d toWork = MathUtil.WorldToWork(
                    u != null ? u.Pos : Vector3d.Zero, u != null ? u.Vec : Vector3d.Zero, MathUtil.DegreeToRadian(p.Point.PositionerAngle.X),
                    v != null ? v.Pos : Vector3d.Zero, v != null ? v.Vec : Vector3d.Zero, MathUtil.DegreeToRadian(p.Point.PositionerAngle.Y),
                    matWork);

                WPTXTData d = new WPTXTData();
                d.No = p.No;
                d.Interpolation = p.Interpolation;
                d.Point.TorchMatrix = world * toWork;
                d.Point.PositionerAngle = p.Point.PositionerAngle;
                wptxt.Points.Add(d);
            }
            return wptxt;
        }

        private static OLTModelInfo0 FindAxis(List<OLTPart> joints, int axis)
        {
            foreach (OLTPart part in joints)
            {
                if (part.PartInfo.Axis == axis)
                {
                    return part.PartInfo;
                }
            }
            return null;
        }

        private void WriteAxes(XmlWriter w, List<OLTPart> joints)
        {
            foreach (OLTPart part in joints)
            {
                int axis = part.PartInfo.Axis;
                AxisLimit limit;
                if (axis <= 6)
                {
                    limit = MacData != null ? MacData.AxisLimits[axis - 1] : RobotDef.AxisLimits[axis - 1];
                }
                else if (axis <= Consts.Axis_T)
                {
                    RSTDefinition rst = MacData != null ? MacData.RSTDef : (RobotNo == 1 ? Config.R1TravelingAxis : Config.R2TravelingAxis);
                    rst.GetAxisInfo(axis, out limit);
                }
                else
                {
                    (MacData != null ? MacData.UVDef : Config.UVAxis).GetAxisInfo(axis, out limit);
                }
                w.WriteStartElement("Axis");
                w.WriteAttributeString("name", Consts.AxisNames[axis]);
                w.WriteAttributeString("part", part.PartInfo.Name);
                w.WriteAttributeString("pos", Vec(part.PartInfo.Pos));
                w.WriteAttributeString("vec", Vec(part.PartInfo.Vec));
                w.WriteAttributeString("min", Num(limit.Min));
                w.WriteAttributeString("max", Num(limit.Max));
                w.WriteAttributeString("speed", Num(limit.Speed));
                w.WriteAttributeString("acceleration", Num(limit.Acceleration));
                w.WriteEndElement();
            }
        }

        private void WriteParts(XmlWriter w, List<OLTPart> parts, string prefix, List<int> layers)
        {
            for (int i = 0; i < parts.Count; i++)
            {
                OLTPart part = parts[i];
                if (!part.MeetsLayer(layers))
                {
                    continue;
                }
                OLTModelInfo0 pi = part.PartInfo;
                int diffuse = 0xC0C0C0;
                foreach (OLTModelInfo info in part.Infos)
                {
                    if (info.GetInfoType() == Consts.InfoType_Feature)
                    {
                        diffuse = ((OLTModelInfo50)info).Diffuse;
                    }
                }
                Matrix4d m = part.PartMatrix;
                w.WriteStartElement("Part");
                w.WriteAttributeString("id", prefix + i);
                w.WriteAttributeString("parent", part.Parent != null ? prefix + parts.IndexOf(part.Parent) : "");
                w.WriteAttributeString("name", pi.Name);
                w.WriteAttributeString("kind", pi.Kind.ToString());
                w.WriteAttributeString("axis", pi.Axis.ToString());
                w.WriteAttributeString("layer", pi.Layer.ToString());
                w.WriteAttributeString("pos", Vec(pi.Pos));
                w.WriteAttributeString("vec", Vec(pi.Vec));
                w.WriteAttributeString("color", Vec(OLTModelInfo50.ToColorRGB(diffuse)));
                w.WriteAttributeString("alpha", Num(pi.IsTranslucent() ? pi.Alpha : 1.0));
                w.WriteAttributeString("matrix", Vec(new double[] {
                    m.M11, m.M12, m.M13, m.M14, m.M21, m.M22, m.M23, m.M24,
                    m.M31, m.M32, m.M33, m.M34, m.M41, m.M42, m.M43, m.M44 }));
                w.WriteAttributeString("btx", part.BTXFileName);
                w.WriteEndElement();
            }
        }

        private void WriteBTXFiles(List<OLTPart> parts, string prefix, List<int> layers)
        {
            for (int i = 0; i < parts.Count; i++)
            {
                OLTPart part = parts[i];
                part.PartMatrix = part.CalcPartMatrix();
                part.BTXFileName = "";
                if (!part.HasTriangle() || !part.MeetsLayer(layers))
                {
                    continue;
                }
                string name = Project + "_" + prefix + i + ".btx";
                try
                {
                    List<Vector3d> triangles = GetTriangles(part);
                    using (BinaryWriter bw = new BinaryWriter(File.Create(Path.Combine(OutputFolder, name))))
                    {
                        bw.Write(triangles.Count / 3);
                        foreach (Vector3d p in triangles)
                        {
                            bw.Write((float)p.X);
                            bw.Write((float)p.Y);
                            bw.Write((float)p.Z);
                        }
                    }
                }
                catch (Exception)
                {
                    Logger.SetErrorMessage(string.Format(Resources.ErrBTXSaveFailed, name));
                    throw;
                }
                part.BTXFileName = name;
                BTXFiles.Add(name);
            }
        }

        /// <summary>
        /// Triangle corners of a part: faces of index lists (20, each ended by a negative index,
        /// split as a fan) and index triples (30), on the part's point lists (21).
        /// </summary>
        private static List<Vector3d> GetTriangles(OLTPart part)
        {
            List<Vector3d> points = new List<Vector3d>();
            foreach (OLTModelInfo info in part.Infos)
            {
                if (info.GetInfoType() == Consts.InfoType_Points)
                {
                    points.AddRange(((OLTModelInfo21)info).Points);
                }
            }
            List<Vector3d> triangles = new List<Vector3d>();
            foreach (OLTModelInfo info in part.Infos)
            {
                if (info.GetInfoType() == Consts.InfoType_Indices)
                {
                    List<int> face = new List<int>();
                    foreach (int index in ((OLTModelInfo20)info).Indices)
                    {
                        if (index >= 0)
                        {
                            face.Add(index);
                            continue;
                        }
                        for (int k = 1; k + 1 < face.Count; k++)
                        {
                            triangles.Add(points[face[0]]);
                            triangles.Add(points[face[k]]);
                            triangles.Add(points[face[k + 1]]);
                        }
                        face.Clear();
                    }
                }
                else if (info.GetInfoType() == Consts.InfoType_Shape)
                {
                    List<int> indices = ((OLTModelInfo30)info).Indices;
                    for (int k = 0; k + 2 < indices.Count; k += 3)
                    {
                        triangles.Add(points[indices[k]]);
                        triangles.Add(points[indices[k + 1]]);
                        triangles.Add(points[indices[k + 2]]);
                    }
                }
            }
            return triangles;
        }

        private static string Num(double value)
        {
            return MathUtil.DoubleToString(value, 4);
        }

        private static string Vec(Vector3d v)
        {
            return Vec(new double[] { v.X, v.Y, v.Z });
        }

        private static string Vec(double[] values)
        {
            return string.Join(" ", Array.ConvertAll(values, Num));
        }
    }
}
