using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;namespace devDept.Eyeshot.Entities{    /// <summary>Contains functions and properties related with meshed solids or surfaces.<br />Inherits Entity</summary>
    public partial class Mesh{
        /// <summary>Bends cylindrical instance of Mesh class</summary>
        /// <param name="totalLength">totalLength</param>
        /// <param name="divisions">divisions</param>
        /// <param name="numSegments">numSegments</param>
        /// <param name="numSides">numSides</param>
        /// <param name="turns">turns</param>
        /// <param name="pitch">pitch</param>
        /// <param name="r">r</param>
        /// <param name="closed">closed</param>
        /// <param name="normalsDefined">normalsDefined</param>
        /// <param name="reverseTwist">reverseTwist</param>
        private void BuildHelixSegments(double totalLength, int divisions, int numSegments, int numSides, double turns, double pitch, double r, bool closed, bool normalsDefined, bool reverseTwist)
        {int index;
            // PointArray must hold numSegments rings of numSides points each, plus two more when
            // closed. _normals has the same size requirement when normalsDefined. Ring 0 is the
            // template that every other ring is copied from.
            double angle;Transformation rotation;double height;
            // Distance between each slice
            var step = pitch / divisions;var lastStep = step;double remainder;double fraction =1;
            // Only the fractional part of totalLength is used, and it shortens the last ring's
            // step and twist. Example: totalLength 3.25 gives remainder 0.25, so the last ring
            // rises 0.25*step and twists by 0.25*turns. A whole number keeps a full step and a
            // full twist.
            remainder = totalLength - Math.Floor(totalLength);
            if (remainder > 1e-09){lastStep = remainder * step;fraction = remainder;}
            
            // Amount of twist in the last segment
            var lastTwist = fraction * turns;
            
            // Angle to rotate the spring spine
            var spineAngle = Math.Atan(pitch / (2 * Math.PI * r)) * Math.Sign(turns);
            // The wire profile is tilted about X by atan(pitch / (2*pi*r)), signed like turns.
            // Example: a pitch equal to 2*pi*r gives atan(1), a 45 degree tilt.
            height = 0;angle = 0;Transformation spineRotation = new Transformation();spineRotation.Rotation(spineAngle, Vector3D.AxisX);
            // The first ring is tilted in place before any copy is made. Every later ring is
            // placed from PointArray[side], so it inherits the tilt. Moving this step after the
            // loop would leave the other rings untilted.
            for (var i = 0; i < numSides; i++)
            {PointArray[i] = spineRotation * PointArray[i];}
            if (normalsDefined)
            {for (var i = 0; i < numSides; i++)
                {_normals[i] = spineRotation * _normals[i];}
            }
            index = numSides;
            // In the middle rings, each ring rises by step and adds turns to the rotation about Z.
            // With numSegments of 2 or less, only the first and last rings are written.
            for (var segment = 1; segment < numSegments - 1; segment++)
            {
                // Rotation
                angle = angle + turns;
                height = height + step;
                rotation = new Transformation();rotation.Rotation(angle, Vector3D.AxisZ);
                Transformation placement = new Translation(0, 0, height) * rotation;
                for (int side = 0; side < numSides; side++)
                {PointArray[index] = placement * PointArray[side];
                    // Normals take only the rotation, because the translation applies to
                    // positions, not directions.
                    if (normalsDefined)
                    {_normals[index] = rotation * _normals[side];}
                    index++;
                }
            }
            // The last ring uses lastStep and lastTwist from the fractional length instead of a
            // full step.
            height = height + lastStep;
            angle = angle + lastTwist;
            rotation = new Transformation();rotation.Rotation(angle, Vector3D.AxisZ);
            Transformation lastPlacement = new Translation(0, 0, height) * rotation;
            for (int side = 0; side < numSides; side++)
            {
                PointArray[index] = lastPlacement * PointArray[side];
                if (normalsDefined)
                {
                    // Rotation
                    _normals[index] = rotation * _normals[side];
                }
                index++;
            }
            #region Cap
            
            // Two extra vertices follow the last ring at index and index+1, and the second one is
            // lifted to the final height.
            if (closed)
            {
                UtilityEx.AddRingVertex(_meshNature, r, 0, index, 1, 0, 0, 1, false, PointArray, _normals);
                UtilityEx.AddRingVertex(_meshNature, r, 0, index + 1, Math.Cos(angle), Math.Sin(angle), 0, 1, false, PointArray, _normals);
                PointArray[index + 1].Z = height;
                if (normalsDefined)
                {
                    // The start cap normal is -Y, tilted like ring 0. The end cap normal takes the
                    // last ring's rotation and is then flipped, so the two caps face opposite
                    // ways.
                    _normals[index] = new Vector3D(0, -1, 0);
                    _normals[index] = spineRotation * _normals[index];
                    _normals[index + 1] = rotation * _normals[index];
                    _normals[index + 1] = _normals[index + 1] * -1;
                }
            }
            #endregion
        }
        
        /// <summary>
        /// The array element type follows the nature, so triangles stored later must match it.
        /// Through array covariance, storing a plain IndexTriangle in a ColorTriangle[] throws
        /// ArrayTypeMismatchException. An unlisted nature returns null.
        /// </summary>
        internal static IndexTriangle[] CreateTriangleArray(natureType nature, int count)
        {
            switch (nature)
            {
                case natureType.Plain:
                case natureType.MulticolorPlain:return new IndexTriangle[count];
                case natureType.ColorPlain:return new ColorTriangle[count];
                case natureType.RichPlain:return new RichTriangle[count];
                case natureType.Smooth:
                case natureType.MulticolorSmooth:return new SmoothTriangle[count];
                case natureType.ColorSmooth:return new ColorSmoothTriangle[count];
                case natureType.RichSmooth:return new RichSmoothTriangle[count];
                default:return null;
            }
        }
        /// <summary>
        /// Only the two Color natures get a color, and other natures pass through unchanged.
        /// triangle must be of the matching type, or the cast throws InvalidCastException.
        /// </summary>
        internal static void SetBeigeColor(natureType nature, IndexTriangle triangle)
        {
            switch (nature)
            {
                case natureType.ColorPlain:
                    ColorTriangle colorTriangle = (ColorTriangle)triangle;
                    colorTriangle.R = System.Drawing.Color.Beige.R;
                    colorTriangle.G = System.Drawing.Color.Beige.G;
                    colorTriangle.B = System.Drawing.Color.Beige.B;break;
                case natureType.ColorSmooth:
                    ColorSmoothTriangle colorSmoothTriangle = (ColorSmoothTriangle)triangle;
                    colorSmoothTriangle.R = System.Drawing.Color.Beige.R;
                    colorSmoothTriangle.G = System.Drawing.Color.Beige.G;
                    colorSmoothTriangle.B = System.Drawing.Color.Beige.B;break;
            }
        }

        /// <summary>Creates a Mesh arrow.<br /> The base of this arrow is centered in [0, 0, 0] while its <c>Direction</c> is [1, 0, 0].</summary>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <returns>Returns a Mesh instance of a arrow.</returns>
        public static Mesh CreateArrow(double cylRadius,double cylLength,
            double coneRadius,double coneLength,int slices,natureType meshNature)
        {return CreateArrow<Mesh>(cylRadius,cylLength,coneRadius,coneLength,slices,meshNature,edgeStyleType.Sharp);}

        /// <summary>Creates a Mesh arrow.<br /> The base of this arrow is centered in [0, 0, 0] while its <c>Direction</c> is [1, 0, 0].</summary>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <returns>Returns a Mesh instance of a arrow.</returns>
        public static T CreateArrow<T>(double cylRadius, double cylLength, double coneRadius, double coneLength,
          int slices, natureType meshNature) where T : Mesh, new()
        {return CreateArrow<T>(cylRadius, cylLength, coneRadius, coneLength, slices, meshNature, edgeStyleType.Sharp);}

        /// <summary>Creates a Mesh arrow.<br /> The base of this arrow is centered in [0, 0, 0] while its <c>Direction</c> is [1, 0, 0].</summary>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <param name="edgeStyle">Style of edges smooth or sharp</param>
        /// <returns>Returns a Mesh instance of a arrow.</returns>
        public static Mesh CreateArrow(double cylRadius, double cylLength, double coneRadius, double coneLength,
          int slices, natureType meshNature, edgeStyleType edgeStyle)
        {
            return CreateArrow<Mesh>(cylRadius, cylLength, coneRadius, coneLength, slices, meshNature, edgeStyle);
        }

        /// <summary>Creates a Mesh arrow.<br /> The base of this arrow is centered in [0, 0, 0] while its <c>Direction</c> is [1, 0, 0].</summary>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <param name="edgeStyle">Style of edges smooth or sharp</param>
        /// <returns>Returns a Mesh instance of a arrow.</returns>
        public static T CreateArrow<T>(double cylRadius, double cylLength, double coneRadius, double coneLength,
            int slices, natureType meshNature, edgeStyleType edgeStyle) where T : Mesh, new()
        {
            var arrow = new T();
            arrow.SetNature(meshNature, edgeStyle);

            // cylinder start [0,0,0]
            if (!arrow.BuildArrowGeometry(cylRadius, cylLength, coneRadius, coneLength, slices))
            {
                // BuildArrowGeometry returns false when any dimension is below 1e-9 or slices is
                // below 3.
                throw (new Exception(MessageCatalog.GetString(-510375906)));
            }
            return arrow;
        }

        /// <summary>Creates a Mesh arrow knowing <b>startPoint</b> and <b>direction</b>.</summary>
        /// <param name="startPoint">Start coordinates of the arrow.</param>
        /// <param name="direction">Direction of the arrow.</param>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <param name="edgeStyle">Style of edges smooth or sharp</param>
        public static Mesh CreateArrow(Point3D startPoint, Vector3D direction, double cylRadius,
          double cylLength, double coneRadius, double coneLength, int slices,
          natureType meshNature, edgeStyleType edgeStyle)
        {
            var arrow = CreateArrow(cylRadius, cylLength, coneRadius, coneLength, slices, meshNature, edgeStyle);
            // The arrow is built along X from the origin, then moved and turned to startPoint and
            // direction.
            arrow.TransformBy(devDept.Geometry.Utility.GetOrientationTransformation(startPoint, direction));
            return arrow;
        }

        /// <summary>Creates a Mesh arrow knowing <b>startPoint</b> and <b>direction</b>.</summary>
        /// <param name="startPoint">Start coordinates of the arrow.</param>
        /// <param name="direction">Direction of the arrow.</param>
        /// <param name="cylRadius">Radius of the cylindrical stem.</param>
        /// <param name="cylLength">Length of the cylindrical stem.</param>
        /// <param name="coneRadius">Radius of the cone on top of the stem.</param>
        /// <param name="coneLength">Height of the cone.</param>
        /// <param name="slices">Number of circle segments from 3 to 100.</param>
        /// <param name="meshNature">Nature of Mesh item.</param>
        /// <param name="edgeStyle">Style of edges smooth or sharp</param>
        public static T CreateArrow<T>(Point3D startPoint, Vector3D direction, double cylRadius,
            double cylLength, double coneRadius, double coneLength, int slices,
            natureType meshNature, edgeStyleType edgeStyle) where T : Mesh, new()
        {
            var arrow = new T();
            arrow = CreateArrow<T>(cylRadius, cylLength, coneRadius, coneLength, slices, meshNature, edgeStyle);
            ((Entity)arrow).TransformBy(devDept.Geometry.Utility.GetOrientationTransformation(startPoint, direction));
            return arrow;
        }

        /// <summary>
        /// Vertex layout: [0, s) is the stem base ring at x = 0 and [s, 2s) is the stem top ring.
        /// [2s, 3s) is the cone base ring at x = cylLength. 3s is the base center and 3s+1 is the
        /// tip at x = cylLength + coneLength. Example: slices 3 gives 11 vertices and 18 triangles.
        /// </summary>
        private bool BuildArrowGeometry(double cylRadius, double cylLength, double coneRadius, double coneLength, int slices)
        {
            if (cylRadius < 1e-09 || cylLength < 1e-09 || coneRadius < 1e-09 ||
              coneLength < 1e-09 || slices < 3)
            {
                return false;
            }

            #region Vertices declaration

            // vertices: cylinder base circle, cylinder top circle, cone base circle, base center and cone tip

            PointArray = new Point3D[slices * 3 + 2];

            bool hasNormals = true;
            switch (_meshNature)
            {
                case natureType.Plain:
                    case natureType.ColorPlain:
                    case natureType.MulticolorPlain:
                    case natureType.RichPlain:
                    // Plain natures get no normals here, and UpdateNormals fills them in at the
                    // end.
                    hasNormals = false;
                    break;
            }

            if (hasNormals)
            {
                // Normals: [0, s) are the stem radial normals and [s, 2s) are the cone normals. 2s
                // is the -X normal shared by the base disc and by the step between stem and cone.
                _normals = new Vector3D[slices * 2 + 1];
            }

            double angle = Math.Atan2(coneRadius, coneLength);
            // vertices and normals
            for (int i = 0; i < slices; i++)
            {
                double rad = i * 2 * Math.PI / slices;
                var cosAngle = Math.Cos(rad);
                var sinAngle = Math.Sin(rad);

                if (hasNormals)
                {
                    _normals[i] = new Vector3D(0, cosAngle, sinAngle);
                    // The cone normal leans forward by the cone's half angle. Its X part is
                    // tan(atan2(coneRadius, coneLength)) = coneRadius / coneLength before
                    // normalizing. Example: equal radius and length give (1, cos, sin)/sqrt(2),
                    // which is 45 degrees.
                    Vector3D normal = new Vector3D(Math.Tan(angle), cosAngle, sinAngle);
                    normal.Normalize();
                    _normals[i + slices] = normal;
                }

                // cylinder base circle
                PointArray[i] = UtilityEx.CreateVertexForNature(_meshNature, 0.0, cosAngle * cylRadius, sinAngle * cylRadius);
                // cylinder top circle
                PointArray[i + slices] = UtilityEx.CreateVertexForNature(_meshNature, cylLength, cosAngle * cylRadius, sinAngle * cylRadius);
                // cone base circle
                PointArray[i + slices * 2] = UtilityEx.CreateVertexForNature(_meshNature, cylLength, cosAngle * coneRadius, sinAngle * coneRadius);
            }

            PointArray[slices * 3] = UtilityEx.CreateVertexForNature(_meshNature, 0.0, 0.0, 0.0);
            PointArray[slices * 3 + 1] = UtilityEx.CreateVertexForNature(_meshNature, coneLength + cylLength, 0.0, 0.0);


            if (hasNormals)
            {
                _normals[slices * 2] = new Vector3D(-1, 0, 0);
            }

            #endregion
            // There are six triangles per slice: two for the stem side, two for the step ring, one
            // cone facet and one base facet.
            int numTris = slices * 2 + slices * 2 * 2;
            _triangles = new IndexTriangle[numTris];

            // triangles of the cylinder
            int t = 0;
            for (int i = 0; i < slices; i++)
            {
                int v1 = i;
                int v2;
                // The tests on i + 1 < slices and i + slices + 1 < slices * 2 are equivalent. Both
                // wrap the last slice back to the first vertex of its ring.
                if (i + 1 < slices)
                {
                    v2 = i + 1;
                }
                else
                {
                    v2 = 0;
                }

                int v3;
                if (i + slices + 1 < slices * 2)
                {
                    v3 = i + slices + 1;
                }
                else
                {
                    v3 = slices;
                }

                int n1 = v1;
                int n2 = v2;
                // Stem top vertices reuse the base ring's normals, so slices is subtracted.
                int n3 = v3 - slices;
                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);
                v1 = i;
                if (i + slices + 1 < slices * 2)
                {
                    v2 = i + slices + 1;
                }
                else
                {
                    v2 = slices;
                }

                v3 = i + slices;
                n1 = v1;
                n2 = v2 - slices;
                n3 = v3 - slices;
                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);

                // cap
                v1 = i + slices;
                if (i + 1 < slices)
                {
                    v2 = i + slices + 1;
                }
                else
                {
                    v2 = slices;
                }

                if (i + slices + 1 < slices * 2)
                {
                    v3 = i + slices * 2 + 1;
                }
                else
                {
                    v3 = slices * 2;
                }
                // normals index
                n1 = slices * 2;
                n2 = slices * 2;
                n3 = slices * 2;

                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);
                v1 = i + slices;
                if (i + slices + 1 < slices * 2)
                {
                    v2 = i + slices * 2 + 1;
                }
                else
                {
                    v2 = slices * 2;
                }

                v3 = i + slices * 2;
                n1 = slices * 2;
                n2 = slices * 2;
                n3 = slices * 2;

                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);

                // cone
                v1 = i + slices * 2;
                if (i + slices + 1 < slices * 2)
                {
                    v2 = i + slices * 2 + 1;
                }
                else
                {
                    v2 = slices * 2;
                }
                v3 = slices * 3 + 1;
                // Cone ring vertices map to cone normals by subtracting slices. The tip takes the
                // first corner's normal, so it has no single normal of its own.
                n1 = v1 - slices;
                n2 = v2 - slices;
                n3 = n1;

                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);

                // base
                v1 = slices * 3;
                if (i + 1 < slices)
                {
                    v2 = i + 1;
                }
                else
                {
                    v2 = 0;
                }

                v3 = i;

                // normals index
                n1 = slices * 2;
                n2 = slices * 2;
                n3 = slices * 2;
                _triangles[t++] = UtilityEx.CreateTriangle(_meshNature, v1, v2, v3, n1, n2, n3);
            }

            // Edges are built only for the sharp style, one per slice on each of the three rings.
            // Otherwise Edges is not set here.
            if (_edgeStyle == edgeStyleType.Sharp)
            {
                Edges = new IndexLine[slices * 3];

                // edges of the three circles
                int e = 0;
                for (int i = 0; i < slices; i++)
                {
                    // cylinder base
                    if (i + 1 < slices)
                    {
                        Edges[e++] = new IndexLine(i, i + 1);
                    }
                    else
                    {
                        Edges[e++] = new IndexLine(i, 0);
                    }

                    // cylinder top
                    if (slices + i + 1 < slices * 2)
                    {
                        Edges[e++] = new IndexLine(slices + i, slices + i + 1);
                    }
                    else
                    {
                        Edges[e++] = new IndexLine(slices + i, slices);
                    }

                    // cone
                    if (slices * 2 + i + 1 < slices * 3)
                    {
                        Edges[e++] = new IndexLine(slices * 2 + i, slices * 2 + i + 1);
                    }
                    else
                    {
                        Edges[e++] = new IndexLine(slices * 2 + i, slices * 2);
                    }
                }
            }

            if (!hasNormals)
            {
                UpdateNormals();
            }

            UpdateBoundingBox(null);
            RegenMode = regenType.CompileOnly;

            return true;
        }


        /// <summary>Spring generator.</summary>
        /// <param name="radius">The radius of the spring from the center of the coils to the center of the spring.</param>
        /// <param name="wireRadius">The radius of the wire used to make the spring.</param>
        /// <param name="sides">The number of divisions around the wire.</param>
        /// <param name="rings">The number of divisions along the length of the wire.</param>
        /// <param name="pitch">The distance the spring extends along its axis on each revolution of the helix.</param>
        /// <param name="turns">The number of turns.</param>
        /// <param name="reverseTwist">The direction the wire twists.</param>
        /// <returns>Mesh object</returns>
        public static Mesh CreateSpring(double radius, double wireRadius, int sides, int rings, double pitch, double turns, bool reverseTwist)
        {
            return CreateSpring<Mesh>(radius, wireRadius, sides, rings, pitch, turns, reverseTwist);
        }

        /// <summary>Spring generator.</summary>
        /// <typeparam name="T">Mesh type</typeparam>
        /// <param name="radius">The radius of the spring from the center of the coils to the center of the spring.</param>
        /// <param name="wireRadius">The radius of the wire used to make the spring.</param>
        /// <param name="sides">The number of divisions around the wire.</param>
        /// <param name="rings">The number of divisions along the length of the wire.</param>
        /// <param name="pitch">The distance the spring extends along its axis on each revolution of the helix.</param>
        /// <param name="turns">The number of turns.</param>
        /// <param name="reverseTwist">The direction the wire twists.</param>
        /// <returns>instance of type T</returns>
        public static T CreateSpring<T>(double radius, double wireRadius, int sides, int rings, double pitch, double turns,bool reverseTwist) where T:Mesh,new()
        {
            return CreateSpring<T>(radius, wireRadius, sides, rings, pitch, turns, reverseTwist, true, natureType.Smooth);
        }

        /// <summary>Spring generator.</summary>
        /// <param name="radius">The radius of the spring from the center of the coils to the center of the spring.</param>
        /// <param name="wireRadius">The radius of the wire used to make the spring.</param>
        /// <param name="sides">The number of divisions around the wire.</param>
        /// <param name="rings">The number of divisions along the length of the wire.</param>
        /// <param name="pitch">The distance the spring extends along its axis on each revolution of the helix.</param>
        /// <param name="turns">The number of turns.</param>
        /// <param name="reverseTwist">The direction the wire twists.</param>
        /// <param name="closed">Whether the mesh is open or closed.</param>
        /// <param name="meshNature">meshNature</param>
        /// <returns>Mesh object</returns>
        public static Mesh CreateSpring(double radius, double wireRadius, int sides, int rings, double pitch, double turns,
          bool reverseTwist, bool closed, natureType meshNature)
        {return CreateSpring<Mesh>(radius, wireRadius, sides, rings, pitch, turns, reverseTwist, closed, meshNature);}

        /// <summary>Spring generator.</summary>
        /// <typeparam name="T">Mesh type</typeparam>
        /// <param name="radius">The radius of the spring from the center of the coils to the center of the spring.</param>
        /// <param name="wireRadius">The radius of the wire used to make the spring.</param>
        /// <param name="sides">The number of divisions around the wire.</param>
        /// <param name="rings">The number of divisions along the length of the wire.</param>
        /// <param name="pitch">The distance the spring extends along its axis on each revolution of the helix.</param>
        /// <param name="turns">The number of turns.</param>
        /// <param name="reverseTwist">The direction the wire twists.</param>
        /// <param name="closed">Whether the mesh is open or closed.</param>
        /// <param name="meshNature">meshNature</param>
        /// <returns>instance of type T</returns>
        public static T CreateSpring<T>(double radius, double wireRadius, int sides, int rings, double pitch, double turns,
          bool reverseTwist, bool closed, natureType meshNature) where T:Mesh,new()
        {
            var spring = new T();
            spring.SetNature(meshNature, edgeStyleType.Sharp);
            spring.GenerateTorusGeometry(radius, wireRadius, sides, rings, pitch, turns, reverseTwist, closed);

            return spring;
        }

        /// <summary>
        /// tol is not passed on, and the per-vertex edge lists are rebuilt from the triangles.
        /// </summary>
        public ICurve[]Section(Plane plane,double tol){return Section(plane.Equation,null);}
        /// <summary>Computes the section entity.</summary>
        /// <param name="plane">Plane to split on.</param>
        /// <param name="tol">Tolerance, currently not implemented.</param>
        /// <param name="edgesPerVertex">Edges of the mesh</param>
        /// <returns>ICurve[]</returns>
        public ICurve[]Section(Plane plane,double tol,LinkedList<SharedEdge>[] edgesPerVertex){return Section(plane.Equation,edgesPerVertex);}
        /// <summary>Computes the section entity.</summary>
        /// <param name="planeEquation">Cutting plane.</param>
        /// <param name="edgesPerVertex">Edges of the mesh.</param>
        /// <returns>ICurve[]</returns>
        public ICurve[]Section(PlaneEquation planeEquation,LinkedList<SharedEdge>[] edgesPerVertex=null){return SectionCurves(planeEquation,_triangles,PointArray,edgesPerVertex);}

        /// <summary>Computes the section entity.</summary>
        /// <param name="plane">Plane to split on.</param>
        /// <param name="tol">Tolerance, currently not implemented</param>
        /// <param name="edges">Resulting edges</param>
        /// <returns>ICurve[]</returns>
        public ICurve[]Section(Plane plane,double tol,out SharedEdge[][]edges){return Section(plane.Equation,out edges);}
        /// <summary>Computes the section entity.</summary>
        /// <param name="planeEquation">Plane to split on.</param>
        /// <param name="edges">Resulting edges.</param>
        public ICurve[]Section(PlaneEquation planeEquation,out SharedEdge[][]edges){return SectionCurvesWithEdges(planeEquation,_triangles,PointArray,null,out edges);}
        /// <summary>
        /// Makes one LinearPath per chain, in chain order. A closed chain repeats its first point
        /// at the end.
        /// </summary>
        internal static ICurve[]SectionCurves(PlaneEquation planeEquation,IList<IndexTriangle>indexTriangles,IList<Point3D>vertices,LinkedList<SharedEdge>[]edgesPerVertex)
        {int i,j;
            List<BoundaryVertex[]>chains=ChainSectionLoops(planeEquation,indexTriangles,vertices,edgesPerVertex);Point3D[]points;ICurve[]curves=new ICurve[chains.Count];for(i =0;i <chains.Count;i++){
            points=new Point3D[chains[i].Length];for(j=0;j<points.Length;j++){points[j]=chains[i][j].Vertex;}
            curves[i]=new LinearPath(points);}
            return curves;
        }

        /// <summary>Computes section entity.</summary>
        /// <param name="planeEquation">Plane to split on.</param>
        /// <param name="indexTriangles">Indexes of vertices of triangles.</param>
        /// <param name="vertices">Vertices of the mesh.</param>
        /// <param name="edgesPerVertex">Edges of the mesh.</param>
        /// <param name="edges">Resulting edges.</param>
        private static ICurve[]SectionCurvesWithEdges(PlaneEquation planeEquation,IList<IndexTriangle>indexTriangles,IList<Point3D>vertices,LinkedList<SharedEdge>[]edgesPerVertex,out SharedEdge[][]edges)
        {int i,j;List<BoundaryVertex[]>chains=ChainSectionLoops(planeEquation,indexTriangles,vertices,edgesPerVertex);Point3D[]points;ICurve[]curves=new ICurve[chains.Count];edges=new SharedEdge[chains.Count][];for(i =0;i <chains.Count;i++){
            // edges[i][j] is the mesh edge that points[j] lies on, so the two arrays line up index
            // for index.
            points=new Point3D[chains[i].Length];edges[i]=new SharedEdge[points.Length];BoundaryVertex item;SharedEdge[]chainEdges=edges[i];for(j=0;j<points.Length;j++){item=chains[i][j];
            points[j]=item.Vertex;chainEdges[j]=item.Edge;}
            curves[i]=new LinearPath(points);}
            return curves;
        }
        /// <summary>
        /// Traces the cut outlines. Events where the plane passes through an edge end are flagged
        /// and never used as seeds. Each remaining event seeds a trace into its Mum triangle and,
        /// when the edge has one (Dad != -1), its Dad triangle. Triangles already visited are not
        /// traced again, so an event whose neighbours are both visited adds nothing. The two halves
        /// are joined into one chain.
        /// </summary>
        private static List<BoundaryVertex[]>ChainSectionLoops(PlaneEquation planeEquation,IList<IndexTriangle>indexTriangles,IList<Point3D>vertices,LinkedList<SharedEdge>[]edgesPerVertex)
        {int i;List<EdgeRecord>events;LinkedList<BoundaryVertex>first,second;EdgeRecord record;List<BoundaryVertex[]>chains;bool reversed;bool[]visited;EdgeKeyComparer comparer=new EdgeKeyComparer();
            ChainContext context=new ChainContext();
            events=BuildEdgeEvents(planeEquation,indexTriangles,vertices,edgesPerVertex);visited=new bool[indexTriangles.Count];chains=new List<BoundaryVertex[]>();MarkEndpointEdges(events,vertices);
            for (i=0;i<events.Count;i++)
            {
                while(i<events.Count&&events[i].IsBoundary){i++;}if(i>=events.Count) {break;}record=events[i];
                first=null;second=null;if(!visited[record.Edge.Mum]){first=TraceEdgeLoop(i,record.Edge.Mum,events,visited,comparer,context,indexTriangles,vertices);}
                if(record.Edge.Dad!=-1&&!visited[record.Edge.Dad]){second=TraceEdgeLoop(i,record.Edge.Dad,events,visited,comparer,context,indexTriangles,vertices);}
                // The direction comes from the first half with at least two points, since the test
                // needs a first segment. If neither half has two points, the chain is kept as
                // traced.
                reversed=false;if(first!=null&&first.Count>1) 
                    {reversed=IsSameSideOrientation(planeEquation,record,first,indexTriangles,vertices);}
                else if(second!=null&&second.Count>1)
                    
                    {reversed=IsSameSideOrientation(planeEquation,record,second,indexTriangles,vertices);} 
                if(first!=null&&second!=null)
                    {chains.Add(ToArrayMaybeReversed<BoundaryVertex>(AppendLinkedChain(first,second),reversed));}
                else
                {if(first!=null){chains.Add(ToArrayMaybeReversed<BoundaryVertex>(first,reversed));}
                    if(second!=null){chains.Add(ToArrayMaybeReversed<BoundaryVertex>(second,reversed));}
                }
            }
            // Open pieces are joined here wherever they share endpoints.
            chains=BuildMeshFromTriangles(chains);
            return chains;
        }

        /// <summary>
        /// Chains whose first and last entries are equal by == go straight to the result, and a
        /// one-element chain counts as closed. Open chains are merged greedily. The head of the
        /// open list absorbs any other open chain that shares an endpoint and is then tried again.
        /// Only when nothing matches is it moved to the result. Each merge removes one chain, so
        /// the loop ends. A chain that closes during merging stays in the open list until no
        /// further match is found.
        /// </summary>
        private static List<BoundaryVertex[]>BuildMeshFromTriangles(List<BoundaryVertex[]>source)
        {List<BoundaryVertex[]>open;BoundaryVertex[]chain,first,second;int k;List<BoundaryVertex[]>result=new List<BoundaryVertex[]>(source.Count);open=new List<BoundaryVertex[]>();
            for(int i=0;i<source.Count;i++)
            {chain=source[i];if(chain[0]==chain[chain.Length-1]){result.Add(chain);}else{open.Add(chain);}
            }
            if(open.Count==0){return result;}
            do
            {first=open[0];bool merged=false;for(k=1;k<open.Count;k++)
                {
                    second=open[k];if(first[0]==second[0]||first[0]==second[second.Length-1]|| first[first.Length-1]==second[0] ||first[first.Length-1]==second[second.Length-1]) 
                    {
                        // open[0] is replaced by the merged chain and the scan restarts, so it can
                        // pick up more pieces.
                        BoundaryVertex[]joined=ConcatenateChains(first,second);open.RemoveAt(k);open[0]=joined;merged=true;break;

                    }
                }
                if(!merged){result.Add(open[0]);open.RemoveAt(0);}
            }
            while(open.Count>0);
            return result;
        }

        /// <summary>
        /// Joins two chains that share an endpoint and keeps the shared point once. Example: a [P,
        /// x, y] and b [P, u] give [u, P, x, y], and a [x, P] and b [P, u] give [x, P, u].
        /// Depending on which ends match, the result may run against the direction of a. Returns
        /// null when no endpoint is shared, but the only caller checks for a match first.
        /// </summary>
        private static BoundaryVertex[]ConcatenateChains(BoundaryVertex[]a,BoundaryVertex[]b)
        {List<BoundaryVertex>q=new List<BoundaryVertex>(a),g=new List<BoundaryVertex>(b);if(q[0]==g[0]){g.Reverse();g.AddRange(q.GetRange(1,q.Count-1));return g.ToArray();}
            if(q[0]==g[g.Count-1]){g.AddRange(q.GetRange(1,q.Count-1));return g.ToArray();}
            if(q[q.Count-1]==g[0]){q.AddRange(g.GetRange(1,g.Count-1));return q.ToArray();}if(q[q.Count-1]==g[g.Count-1]){g.Reverse();q.AddRange(g.GetRange(1,g.Count-1));return q.ToArray();}
            return null;
        }

        /// <summary>
        /// Flags every event that meets its edge at an end point, meaning Start or End. Such events
        /// carry no point and are skipped as loop seeds.
        /// </summary>
        private static void MarkEndpointEdges(List<EdgeRecord>sections,IList<Point3D>vertices)
        {EdgeRecord record;for(int i=0;i<sections.Count;i++)
            {record=sections[i];if(record.Owner==IntersectionKind.Start||record.Owner==IntersectionKind.End){sections[i].IsBoundary=true;}
            }
        }

        /// <summary>Returns a sorted list of the three vertices of a triangle index triple</summary>
        /// <param name="indexTriangle">An Index Triangle</param>
        /// <returns>3 item list of int</returns>
        private static List<int> SortedVertexIndices(IndexTriangle indexTriangle)
        {
            var v1 = indexTriangle.V1;
            var v2 = indexTriangle.V2;
            var v3 = indexTriangle.V3;

            var toReturn = new List<int>(new[] { v1, v2, v3 });

            toReturn.Sort();

            return toReturn;
        }

        /// <summary>
        /// Looks up the triangle's three edges as ordered vertex pairs (s0, s1), (s0, s2) and then
        /// (s1, s2), reusing one record. The order of the SetOtherVertex and SortKey changes gives
        /// those three keys. sections must be sorted by the same comparer for BinarySearch to work.
        /// </summary>
        private static void AddTriangleEdgeEvents(int triangleIndex, List<EdgeRecord>sections,IComparer<EdgeRecord>comparer,IList<IndexTriangle>indexTriangles)
        {List<int>sorted=SortedVertexIndices(indexTriangles[triangleIndex]); EdgeRecord record=new EdgeRecord{SortKey=sorted[0]};record.SetOtherVertex(sorted[1]);MarkMatchingEvent(record,sections,comparer);record.SetOtherVertex(sorted[2]);
            MarkMatchingEvent(record,sections,comparer);record.SortKey=sorted[1];MarkMatchingEvent(record,sections,comparer);
        }
        /// <summary>
        /// Flags the matching event as a boundary unless it is Parallel. A missing key does
        /// nothing.
        /// </summary>
        private static void MarkMatchingEvent(EdgeRecord section,List<EdgeRecord>sections,IComparer<EdgeRecord>comparer)
        {int index=sections.BinarySearch(section,comparer);if(index>=0&&sections[index].Owner!=IntersectionKind.Parallel){sections[index].IsBoundary=true;}
        }

        /// <summary>
        /// Returns true when the chain should be reversed. The first segment of the chain is
        /// crossed with the vector built from the Mum triangle's three vertices, and the sign of
        /// the result along the plane normal decides. Zero counts as reversed. Only Mum and the
        /// first two points are used, so elements must hold at least two entries.
        /// </summary>
        private static bool IsSameSideOrientation(PlaneEquation planeEquation,EdgeRecord section,LinkedList<BoundaryVertex>elements,IList<IndexTriangle>indexTriangles,IList<Point3D>vertices)
        {
            var toReturn = false;

            var triangle = indexTriangles[section.Edge.Mum];
            int[] triangleVertexIndices =
            {
                triangle.V1,
                triangle.V2,
                triangle.V3
            };

            var element1Start = elements.First.Value.Vertex;

            var triangleNormal = Vector3D.Cross(Vector3D.Subtract(elements.First.Next.Value.Vertex, element1Start),
                new Vector3D(vertices[triangleVertexIndices[0]], vertices[triangleVertexIndices[1]],
                    vertices[triangleVertexIndices[2]]));

            var dist1 =
                new Plane(planeEquation.A, planeEquation.B, planeEquation.C, 0).DistanceTo(triangleNormal);
            if (dist1 >= 0)
            {
                toReturn = true;
            }

            return toReturn;
        }
        /// <summary>
        /// Builds one event per mesh edge that the plane crosses, or that lies in the plane as a
        /// crease. smEdges is indexed by vertex: smEdges[i] lists the edges from vertex i, each
        /// with its far end in V2. When smEdges is null, it is built here from the triangles.
        /// Events are appended vertex by vertex and ordered by SortKey within each vertex. OrderBy
        /// is stable, so equal keys keep their edge order.
        /// </summary>
        private static List<EdgeRecord>BuildEdgeEvents(PlaneEquation planeEquation, IList<IndexTriangle>indexTriangles,IList<Point3D>vertices,LinkedList<SharedEdge>[]smEdges)
        {if(smEdges==null){devDept.Geometry.Utility.GetEdgesWithoutDuplicates(indexTriangles,vertices.Count,out smEdges);}
            List<EdgeRecord>sections=new List<EdgeRecord>(smEdges.Length);Segment3D segment=new Segment3D();Plane plane=new Plane(planeEquation.ToArray());
            List<EdgeRecord>tempSections=new List<EdgeRecord>();
            int i,j;for(i=0;i<smEdges.Length;i++)
            {
                tempSections.Clear();segment.P0=vertices[i];LinkedListNode<SharedEdge>node;for(node=smEdges[i].First;node!=null;node=node.Next)
                {
                    segment.P1=vertices[node.Value.V2];Point3D intersection;double tolerance;IntersectionKind kind=ClassifySegmentIntersection(segment,planeEquation,out intersection);
                    // Inside, Start and End records are added at once, and Parallel ones go
                    // through the in-plane test below.
                    if(kind==IntersectionKind.None) {continue;}if(kind!=IntersectionKind.Parallel){tempSections.Add(new EdgeRecord(i,intersection,kind,node.Value));continue;}
                    // The edge is parallel to the plane here. It matters only if both endpoints
                    // lie on the plane within a tolerance relative to the edge length.
                    tolerance=segment.Length*1e-12;
                    if(Math.Abs(plane.DistanceTo(segment.P0))>=tolerance||Math.Abs(plane.DistanceTo(segment.P1))>=tolerance) {continue;}
                    j=GetThirdVertex(indexTriangles[node.Value.Mum],i,node.Value.V2);
                    // An in-plane edge is a cut line only where the surface leaves the plane. If
                    // Mum's third vertex is off the plane, the edge is recorded. If Mum lies in
                    // the plane, the edge is recorded only when Dad exists and its third vertex is
                    // off the plane. An edge between two in-plane triangles, or an in-plane edge
                    // without Dad, gives no event. This test uses an absolute 1e-9, unlike the
                    // length-relative tolerance used for the endpoints.
                    if(Math.Abs(plane.DistanceTo(vertices[j]))>=1e-09)
                        {tempSections.Add(new EdgeRecord(i,null,IntersectionKind.Parallel,node.Value));}
                    else if(node.Value.Dad>=0)
                    {j=GetThirdVertex(indexTriangles[node.Value.Dad],i,node.Value.V2);
                        if(Math.Abs(plane.DistanceTo(vertices[j]))<1e-09){continue;}
                        tempSections.Add(new EdgeRecord(i,null,IntersectionKind.Parallel,node.Value));
                    }
                }
                sections.AddRange(tempSections.OrderBy(t=>t.SortKey));
            }
            return sections;
        }
        /// <summary>
        /// Finds where the segment meets the plane as a fraction of the way from P0 to P1. Example:
        /// ValueAt(P0) = -2 and plane*(P1-P0) = 8 give ratio 0.25, a quarter of the way along.
        /// intersection is set only for Inside, so Start, End and Parallel records carry a null
        /// point.
        /// </summary>
        private static IntersectionKind ClassifySegmentIntersection(Segment3D segment,PlaneEquation planeEquation,out Point3D intersection)
        {intersection=null;Vector3D vector3D=Vector3D.Subtract(segment.P1,segment.P0);double h=planeEquation*vector3D;
            var tolerance=segment.Length*1e-12;
            // The cutoff grows with the edge length, as h does. A near-zero h means the edge runs
            // parallel to the plane.
            if(Math.Abs(h)<tolerance){return IntersectionKind.Parallel;}
            var ratio=-planeEquation.ValueAt(segment.P0)/h;
            if(!(ratio<=tolerance||ratio>=1-tolerance))
            {
                intersection=segment.P0+ratio*vector3D;return IntersectionKind.Inside;
            }
            if(Math.Abs(ratio)<=tolerance) {return IntersectionKind.Start;}
            if(Math.Abs(ratio-1)<=tolerance) {return IntersectionKind.End;}
            return IntersectionKind.None;
        }
        /// <summary>
        /// Expects the triangle to contain both first and second. If it does not, or the triangle
        /// is degenerate, V3 is returned.
        /// </summary>
        private static int GetThirdVertex(IndexTriangle triangle,int first,int second)
        {if(triangle.V1!=first&&triangle.V1!=second){return triangle.V1;}
            if(triangle.V2!=first&&triangle.V2!=second){return triangle.V2;}
            return triangle.V3;
        }

        /// <summary>
        /// Copies into a new array, so the list itself is never reversed.
        /// </summary>
        private static T[]ToArrayMaybeReversed<T>(LinkedList<T>list,bool reverse)where T:class
        {
            var items=new T[list.Count];list.CopyTo(items,0);

            if(reverse)
            {
                var reversed=new List<T>(items);reversed.Reverse();items=reversed.ToArray();}

            return items;
        }

        /// <summary>
        /// Joins the two halves traced from one seed edge. The first node of rhs is skipped because
        /// it repeats the seed point already at the head of lhs. The remaining nodes are pushed
        /// onto the front of lhs one by one, so they end up in reverse order. Example: lhs [s, a,
        /// b] and rhs [s, c, d] give [d, c, s, a, b]. lhs is changed and returned, while rhs is
        /// left as it was.
        /// </summary>
        private static LinkedList<BoundaryVertex>AppendLinkedChain(LinkedList<BoundaryVertex>lhs,LinkedList<BoundaryVertex>rhs)
        {var result=lhs;LinkedListNode<BoundaryVertex>rhsNode=rhs.First;if(rhsNode!=null) {rhsNode=rhsNode.Next;}
            while(rhsNode!=null) {result.AddFirst(new LinkedListNode<BoundaryVertex>(rhsNode.Value));rhsNode=rhsNode.Next;}
            return result;
        }
    }
}
