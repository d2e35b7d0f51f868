using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot.Entities.Solid;

sealed class TransformationUtilities : UtilityEx
{
    public TransformationUtilities()
    {
    }

    public static double DoubleMinNormal= 2.2250738585072014e-308;
    public static int MaxSegments= 1024*8;

    public static int DefaultStep = 1;

    public static double Tolerance  = 1e-10;

    public static double SmallValueTolerance = 1e-6;
    public static double MinimalTolerance = 1e-7;

    #region Changing_position_objects_methods

    public static Transformation AlignTransformToPoint(Transformation a, Point3D b)
    {
        double c, d;

        if(!TryGetSphericalAngles(b, out c, out d))
            return null;

	    // Rotates about Z first, then X; the order matters because the products do not commute.
	    // Negative axis codes make the angles count as radians.
	    a = RotateAroundCoordinateAxis(a, -3, d);
	    a = RotateAroundCoordinateAxis(a, -1, c);

        return a;
    }

    /// <summary>
    /// Axis code b is 1, 2 or 3 for X, Y or Z. Its sign picks the unit: positive means degrees,
    /// negative means radians. Any other code leaves d as the identity, so a comes back unchanged.
    /// </summary>
    public static Transformation RotateAroundCoordinateAxis(Transformation a, int b, double c)
    {
        Transformation d = new Transformation();
        int e = Math.Abs(b);
		// Example: b = 3 with c = 90 becomes PI/2, but b = -3 with c = 90 uses 90 radians.
		if(b>0) c *= Math.PI/180.0;

        d.Identity();

	    if(e==1)
        {
            d[1, 1] = Math.Cos(c);
            d[1, 2] = -Math.Sin(c);
            d[2, 1] = Math.Sin(c);
            d[2, 2] = Math.Cos(c);

	    } 
        else if(e==2) 
        {
		    d[0, 0] = Math.Cos(c);
            d[0, 2] = Math.Sin(c);
            d[2, 0] = -Math.Sin(c);
            d[2, 2] = Math.Cos(c);

        } 
        else if(e==3) 
        {
		    d[0, 0] = Math.Cos(c);
		    d[0, 1] = -Math.Sin(c);
		    d[1, 0] = Math.Sin(c);
		    d[1, 1] = Math.Cos(c);

	    }

        // Pre-multiplies, so the new rotation is applied after the transform already in a.
        return d*a;
    }

    public static bool TryGetSphericalAngles(Point3D a, out double b, out double c)
    {
        // Normalizes a copy, so a itself is tested only for length and is not scaled here.
        Vector3D g = new Vector3D(a.X, a.Y, a.Z);

	    b=0;
	    c=0;

        if (!g.Normalize())
        {
            // On failure the passed point is set to the origin, and both angles stay 0.
            a.X = a.Y = a.Z = 0;
            return false;
        }
	
        double d;
	    // A point on the Z axis has no defined azimuth, so PI is used in its place.
	    if((d=Hypot(g.X, g.Y))< SmallValueTolerance) 
        {
		    c=Math.PI;
	    } 
        else 
        {
		    c=-Math.PI*0.5-ComputeAngle(g.X, g.Y);
    	} 

        // The polar term uses the XY distance d, so it works even when the azimuth branch was
        // skipped.
        b=Math.PI*0.5-ComputeAngle(-d, g.Z);

        return true;

    }
    
    public static double Hypot(double a, double b)
    {
	    return Math.Sqrt(Math.Pow((double)a, 2)+Math.Pow((double)b, (double)2));
    }

    /// <summary>
    /// Result lies in [0, 2*PI). Example: (0, 1) gives PI/2 and (0, -1) gives 3*PI/2. Inputs within
    /// ten times the smallest normal double of zero return 0 instead of an Atan2 result.
    /// </summary>
    private static double ComputeAngle(double a, double b)
    {
      if(Math.Abs(a)<DoubleMinNormal*10.0 && Math.Abs(b)<DoubleMinNormal*10.0) return 0;

      double c=Math.Atan2(b, a);
 	  // Snaps near-zero angles to exactly 0 so they do not wrap to almost 2*PI.
 	  if(Math.Abs(c)<SmallValueTolerance) c=0;
	  while(c<0) c+=2*Math.PI; 
	  return c; 
    }

    #endregion



    #region Volume_methods

    /// <summary>
    /// Sums signed tetrahedra fanned from the first vertex of each contour to the reference point
    /// b. For a closed, consistently oriented solid the total does not depend on b. Faces are
    /// indexed from 1, and a contour list ends at index 0.
    /// </summary>
    public static double ComputeVolumeFromReference(Portion a, Point3D b)
    {
        Point3D ax, cz, dz;

        int i, j, f;
        
        double resul = 0;
        dz = new Point3D();

        ax = new Point3D();
        cz = new Point3D();

        for(i=1; i<=a.faceCount; i++)
		for(j=a.faces[i].FirstContour; j!=0; j=a.cycles[j].NextContour) 
        {
			// A negative edge index means the edge is walked reversed; the Get helpers below
			// handle the sign.
			int first = f = a.cycles[j].FirstEdge; //loop edge Index

            ax.X = a.ifk[GetBeginVertex(f, a)].X;
            ax.Y = a.ifk[GetBeginVertex(f, a)].Y;
            ax.Z = a.ifk[GetBeginVertex(f, a)].Z;

            f = GetNextEdge(f, a); //Index of the next node

            cz.X = a.ifk[GetBeginVertex(f, a)].X;
            cz.Y = a.ifk[GetBeginVertex(f, a)].Y;
            cz.Z = a.ifk[GetBeginVertex(f, a)].Z;

            f = GetNextEdge(f, a); //Index of the next node


			do 
            {
                dz.X = a.ifk[GetBeginVertex(f, a)].X;
                dz.Y = a.ifk[GetBeginVertex(f, a)].Y;
                dz.Z = a.ifk[GetBeginVertex(f, a)].Z;

                // Reference Point: x & y & z
				resul += ComputeTetrahedronVolume(ax, cz, dz, b); //add tetrahedtron Volume

                f = GetNextEdge(f, a); //next node
                
                // The current vertex becomes the fan's middle vertex for the next triangle.
                cz.X = dz.X;
                cz.Y = dz.Y;
                cz.Z = dz.Z;
			
            } while(f != first);		
        }

        return resul;
    }

	/// <summary>
	/// Signed volume: the triple product of the three edges from d, over 6. Example: a=(1,0,0),
	/// b=(0,1,0), c=(0,0,1), d=origin gives 1/6. Swapping two points flips the sign.
	/// </summary>
	private static double ComputeTetrahedronVolume(Point3D a, Point3D b, Point3D c, Point3D d)
    {
        Point3D e = new Point3D();
        Point3D f = new Point3D(); 
        Point3D g = new Point3D();

        //Calculate Tetrahedron volume

		e.X=a.X-d.X;
		e.Y=a.Y-d.Y;
		e.Z=a.Z-d.Z;
		f.X=b.X-d.X;
		f.Y=b.Y-d.Y;
		f.Z=b.Z-d.Z;
		g.X=c.X-d.X;
		g.Y=c.Y-d.Y;
		g.Z=c.Z-d.Z;

		return (e.X*f.Y*g.Z+e.Z*f.X*g.Y+e.Y*f.Z*g.X-e.Z*f.Y*g.X-e.Y*f.X*g.Z-e.X*f.Z*g.Y)*(1f/6f);
	}

   
    /// <summary>
    /// Each face sums the cross products of a fan from its first vertex. Inner contours run the
    /// opposite way, so they subtract hole areas before the norm is taken.
    /// </summary>
    public static double ComputeSurfaceArea(Portion a)
    {
        Point3D b;
        Point3D dz = new Point3D();
        Point3D ez = new Point3D();

        int i,j,f;
        double h;

        Point3D iz = new Point3D();

        h = 0;

        // Loop on the faces
        for(i = 1; i <= a.faceCount; i++)
        {
            b = new Point3D();
            // Reset of the vector sum to zero for this face.
            b.X = b.Y = b.Z = 0;

            // Loop on all contours 
            for(j = a.faces[i].FirstContour; j != 0; j = a.cycles[j].NextContour)
            {
                // Initializes and calculates the first vertex vector. 
                int first = f = a.cycles[j].FirstEdge; // First edge to consider
                int a0 = GetBeginVertex(f, a); // Index of the initial vertex
                dz.X = a.ifk[GetEndVertex(f, a)].X - a.ifk[a0].X;
                dz.Y = a.ifk[GetEndVertex(f, a)].Y - a.ifk[a0].Y;
                dz.Z = a.ifk[GetEndVertex(f, a)].Z - a.ifk[a0].Z;
                // dz: First vertex vector

                // Succesive vertices
                f = GetNextEdge(f, a); // Next edge
                do
                {
                    // Pointer to the successive vertex.
                    ez.X = a.ifk[GetEndVertex(f, a)].X - a.ifk[a0].X;
                    ez.Y = a.ifk[GetEndVertex(f, a)].Y - a.ifk[a0].Y;
                    ez.Z = a.ifk[GetEndVertex(f, a)].Z - a.ifk[a0].Z;
                    // ez : Second vertex vector

                    // Vector defined by the triangle having its vertex in the initial vertex, 
                    // in dz and en ez. 
                    iz = Vector3D.Cross(dz, ez);

                    // Vector computed for this triangle is added to the total value. 
                    b.X += iz.X;
                    b.Y += iz.Y;
                    b.Z += iz.Z;
                    // Displacement to the next vertex. 
                    dz.X = ez.X;
                    dz.Y = ez.Y;
                    dz.Z = ez.Z;

                    f = GetNextEdge(f, a);
                } while (f != first);
            }

            // Compute the norm of the sum vector. This is twice the area of the 
            // face.
            double am=Vector3D.Dot(b, new Vector3D(b.X, b.Y, b.Z));
            h+=Math.Sqrt(am)/2.0;
        }

        return h; 
    }

    #endregion

    /// <summary>
    /// Edges are 1-based; index 0 would read edgeDatas[0].
    /// </summary>
    public static int GetNextEdge(int a, Portion b)
    {
        // Returns the index of the next edge. 
	    // Relies on the original direction of the edge.
		if(a>0) return b.edgeDatas[a].NextEdge;
		return b.edgeDatas[-a].PreviousEdge;
    }

	public static int GetNextFace(int a, Portion b)
    {
        // Returns the index of the next face
	    // Relies on the original direction of the edge.
		if(a>0) return b.edgeDatas[a].NextFace;
		return b.edgeDatas[-a].PreviousFace;
    }
    
    public static int GetBeginVertex(int a, Portion b)
    {
        // Returns the index of the initial vertex 
	    // Relies on the original direction of the edge.
		if(a>0) return b.edgeDatas[a].BeginVertex;
		return b.edgeDatas[-a].EndVertex;
    }

	public static int GetEndVertex(int a, Portion b)
    {
        // Returns the index of the end vertex 
	    // Relies on the original direction of the edge.
		if(a>0) return b.edgeDatas[a].EndVertex;
		return b.edgeDatas[-a].BeginVertex;
    }

	public static int GetPreviousFace(int a, Portion b)
    {
        // Returns the index of the other face adjacetn to the edge. 
	    // Relies on the original direction of the edge.
		if(a>0) return b.edgeDatas[a].PreviousFace;
		return b.edgeDatas[-a].NextFace;
    }

	#region invert matrix methods

    // Inverts the 4x4 matrix b into a with the cofactor method
    public static bool TryInvertMatrix(Transformation a, double[,] b)
    {
        // The absolute threshold 0.0001 rejects near-singular matrices no matter how large the
        // entries are.
        double c = ComputeDeterminant4(b);
        double[,] d = new double[3, 3];

        if(Math.Abs(c)<0.0001) return false;

        for(int i=0; i<4; i++)
        for(int j=0; j<4; j++)
        {
            // Cofactor sign: +1 when i+j is even, -1 when odd.
            int e=1-((i+j)%2)*2;
            ExtractSubmatrix(b, ref d, i, j);
            // Writing to [j, i] transposes the cofactors into the adjugate.
            a[j, i]=ComputeDeterminant3(d)*e/c;
        }

        return true;
    }

    // Calculates the determinant of a 4x4 matrix by expansion along the first row
    public static double ComputeDeterminant4(double[,] a)
    {
        double result = 0;
        double coef = 1.0;
        double[,] b = new double[3, 3];

        for (int i = 0; i < 4; i++)
        {
            // Submatrix without row 0 and column i
            ExtractSubmatrix(a, ref b, 0, i);
            double det = ComputeDeterminant3(b);
            result += a[0, i] * det * coef;
            coef *= -1;
        }

        return result;
    }

    public static double ComputeDeterminant3(double[,] a)
    {
        return a[0, 0]*(a[1, 1]*a[2, 2]-a[2, 1]*a[1, 2]) -
               a[0, 1]*(a[1, 0]*a[2, 2]-a[2, 0]*a[1, 2]) +
               a[0, 2]*(a[1, 0]*a[2, 1]-a[2, 0]*a[1, 1]);
    }

    /// <summary>
    /// Copies a into the 3x3 b, leaving out row c and column d.
    /// </summary>
    private static void ExtractSubmatrix(double[,] a, ref double[,] b, int c, int d)
    {
        for (int i = 0; i < 3; i++)
        for (int j = 0; j < 3; j++)
        {
            int m = i + ((i < c) ? 0 : 1);
            int n = j + ((j < d) ? 0 : 1);
            b[i, j] = a[m, n];
        }
    }

    #endregion

	/// <summary>
	/// Replaces b and c with the axis-aligned box of the 8 transformed corners. Corner 0 equals b,
	/// so the min and max start from a*b and the loop covers corners 1..7.
	/// </summary>
	public static void ComputeTransformedBounds(Transformation a, Point3D b, Point3D c)
    {
		int d;		
		Point3D e = new Point3D(); 
		Point3D f = new Point3D();
        Point3D g = new Point3D();
		
		e=a*(b);
		f.X=e.X;
		f.Y=e.Y; 
		f.Z=e.Z;

		for(d=1;d<8;d++) 
        {
			GetBoxCorner(b, c, (short)d, g);
			g=a*g;

			if(g.X<e.X) 
				e.X=g.X;
			if(g.Y<e.Y) 
				e.Y=g.Y;
			if(g.Z<e.Z) 
				e.Z=g.Z;
			
			if(g.X>f.X) 
				f.X=g.X;
			if(g.Y>f.Y) 
				f.Y=g.Y;
			if(g.Z>f.Z) 
				f.Z=g.Z;
		};

		b.X=e.X;
		b.Y=e.Y;
		b.Z=e.Z;
		c.X=f.X;
		c.Y=f.Y;
		c.Z=f.Z;
    }

    /// <summary>
    /// Bit 4 takes X from b, bit 2 takes Y, bit 1 takes Z; cleared bits keep a. Example: c = 5
    /// gives (b.X, a.Y, b.Z).
    /// </summary>
    private static void GetBoxCorner(Point3D a, Point3D b, short c,  Point3D d)
    {
		d.X = a.X;
		d.Y = a.Y;
		d.Z = a.Z;

		if((c&4)>0) 
			d.X=b.X;
		if((c&2)>0) 
			d.Y=b.Y;
		if((c&1)>0) 
			d.Z=b.Z;
    }


    // Calculates tolerance for the entites in the model. Sets Tolerance to 1/1000000 of the smallest 
    // dimensión of the object

    public static void UpdateToleranceFromPoints(Point3D a, Point3D b)
    {
        Size3D g = new Size3D(a, b);

	    // Sorting ascending makes the first size at or above 1e-9 the smallest non-flat one.
	    // Example: sizes 50, 0, 2 give 2, so Tolerance becomes 2e-6.
	    double[] d = new double[] {g.X, g.Y, g.Z};
 
        Array.Sort(d);

	    double e = double.MaxValue;

	    for (int i=0; i<3; i++) 
        {
            if(d[i]>=1e-9) 
            {
                e=d[i];
		        break;
            }
	    }

	    if(e<double.MaxValue) Tolerance=e*1e-6;
    }


    /// <summary>
    /// Compares per axis, which is a box test rather than a Euclidean distance. Differences exactly
    /// equal to c count as equal.
    /// </summary>
    public static bool AreEqualWithin(Point3D a, Point3D b, double c)
    {
        if(Math.Abs(a.X-b.X) > c) 
            return false;

	    if(Math.Abs(a.Y-b.Y) > c) 
            return false;

	    if(Math.Abs(a.Z-b.Z) > c) 
            return false;

	    return true;
    }

    // This function generates an arbitrary versor from the origin and the axial norm 
    // angle of 90° to axis given versor

    // Returns 0 when the vector is almost (0, 0, 0)
    public static int RotatePointAroundAxis(Point3D a, Point3D b, double c, Point3D d)
    {
        // d = b x a. It is zero when a and b are parallel or either is zero, and then 0 is
        // returned.
        d.X = b.Y*a.Z - b.Z*a.Y;
        d.Y = b.Z*a.X - b.X*a.Z;
        d.Z = b.X*a.Y - b.Y*a.X;

        Vector3D e = new Vector3D(d.X, d.Y, d.Z);

        if(!e.Normalize())
        {
            d.X = d.Y = d.Z = 0;
            return 0;
        }

        d.X = e.X;
        d.Y = e.Y;
        d.Z = e.Z;

	    double f=Math.Cos(c);
	    double g=Math.Sin(c);

        // Mixes a with the unit normal by cos c and sin c.
        d.X = f*a.X + g*d.X;
        d.Y = f*a.Y + g*d.Y;
        d.Z = f*a.Z + g*d.Z;

        return 1;
    }

    /// <summary>
    /// Coincident points also count as degenerate, because the normalization fails.
    /// </summary>
    public static bool IsDegenerateTriangle(Point3D a, Point3D b, Point3D c)
    {
        // Calculates the angle between the Vector3Ds b-a and c-a via DotProduct
        // If the absolute value is almost 1, then the Vector3Ds are almost parallel
        // 0.999999 is approximately 0.08460773 degrees

        Vector3D V1 = devDept.Geometry.Vector3D.Subtract(b, a);
        if(!V1.Normalize()) return true;
       
        Vector3D V2 = devDept.Geometry.Vector3D.Subtract(c, a);
        if(!V2.Normalize()) return true;

        // Vectors pointing the same way or opposite ways both count, because the absolute value is
        // taken.
        if(Math.Abs(Vector3D.Dot(V1, V2)) > 0.999999)
            return true;

        return false;
    }

    public static double ComputeProjectionDistance(Point3D a, Point3D b, Point3D c, ref Point3D d)
    {
        // H is the plane offset, so the plane has normal b and passes through c.
        double H = -b.X * c.X - b.Y * c.Y - b.Z * c.Z;
        
        // The line starts at a with direction b, and d receives the foot on the plane.
        IntersectLineWithPlane(b, H, a, b, ref d);
        return ComputeDistance(c, d);
    }

    public static double ComputeDistance(Point3D a, Point3D b)
    {
        return Math.Sqrt((a.X - b.X) * (a.X - b.X) + (a.Y - b.Y) * (a.Y - b.Y) + (a.Z - b.Z) * (a.Z - b.Z));
    }

    /// <summary>
    /// Plane is a·p + b = 0, line is c + t*d. Returns 1 with e set; 0 if the line lies in the
    /// plane; -1 if it is parallel and off the plane. e is left unchanged unless 1 is returned.
    /// </summary>
    public static int IntersectLineWithPlane(Point3D a, double b, Point3D c, Point3D d, ref Point3D e)
    {
        double f = a.X * d.X + a.Y * d.Y + a.Z * d.Z;
        double g = a.X * c.X + a.Y * c.Y + a.Z * c.Z + b;
        
        if (Math.Abs(f) < SmallValueTolerance)
        {
            if (Math.Abs(g) < Tolerance)
                return 0;
            else
                return -1;
        }

        g = -g / f;

        e.X = d.X * g;
        e.Y = d.Y * g;
        e.Z = d.Z * g;
        
        e = c + e;

        return 1;
    }

    /// <summary>
    /// d becomes the unit normal of triangle a, b, c. Collinear points return false, and e then
    /// holds the near-zero normal length instead of an offset.
    /// </summary>
    public static bool ComputePlaneEquation(Point3D a, Point3D b, Point3D c, Point3D d, ref double e)
    {
        d.X = (a.Y - b.Y) * (a.Z - c.Z) - (a.Y - c.Y) * (a.Z - b.Z);
        d.Y = (a.Z - b.Z) * (a.X - c.X) - (a.Z - c.Z) * (a.X - b.X);
        d.Z = (a.X - b.X) * (a.Y - c.Y) - (a.X - c.X) * (a.Y - b.Y);

        e = Hypot(Hypot(d.X, d.Y), d.Z);
        
        if (e < DoubleMinNormal * 10.0)
            return false;

        d.X *=  (1.0 / e);
        d.Y *=  (1.0 / e);
        d.Z *=  (1.0 / e);

        // Offset chosen so EvaluatePlane gives 0 at a.
        e = -a.X * d.X - a.Y * d.Y - a.Z * d.Z;

        return true;
    }
    
    /// <summary>
    /// Signed distance from a to the plane, when b is a unit normal.
    /// </summary>
    public static double EvaluatePlane(Point3D a, Point3D b, double c)
    {
        return b.X * a.X + b.Y * a.Y + b.Z * a.Z + c;
    }

    public static bool NormalizeInPlace(Point3D a)
    {
        double c;
        c=Math.Sqrt(a.X*a.X+a.Y*a.Y+a.Z*a.Z);
  	    
        // The cutoff scales with the model Tolerance, so it changes after
        // UpdateToleranceFromPoints.
        if(c<Tolerance/10000)
        {  
 		    a.X = a.Y = a.Z = 0;
		    return false;
	    
        }

    	a.X/=c;
	    a.Y/=c;
	    a.Z/=c;
	    return true;
    }

    // Tests if every point of a is inside of the polygon b
    public static bool AreAllPointsInPolygon(IList<devDept.Geometry.Point2D> a, IList<devDept.Geometry.Point2D> b)
    {
        // An empty a returns true.
        foreach(devDept.Geometry.Point2D v in a)
        {
            if(!devDept.Geometry.Utility.PointInPolygon(v, b))
				return false;
        }

        return true;
    }
}
