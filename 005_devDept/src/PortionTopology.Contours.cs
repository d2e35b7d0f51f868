/*
 * Maintains the edge, contour and face topology of a solid portion, plus a triangle list that is
 * later turned into faces. Edges are addressed by signed indices into arrays indexed from 1. A
 * contour is a ring of signed edges linked through NextEdge/PreviousEdge, and each face holds a
 * chain of contours linked through NextContour. RebuildFaceContours splices each face's pending
 * edges into its contours using FindContourForEdge, LinkEdgeSiblings and AttachEdgeToContour,
 * while LinkEdgeLoops chains unordered edges by shared vertices. AddTriangleWithSplit maps
 * vertices to shared indices, drops degenerate triangles and, through SplitTriangleAgainstList,
 * splits triangles at T-junctions before BuildFaces consumes them.
 */
using System;
using System.Collections.Generic;
using devDept.Geometry;
using devDept.Eyeshot;
using devDept.Eyeshot.Entities;
using Portion = devDept.Eyeshot.Entities.Solid.Portion;

internal sealed partial class PortionTopology {
	/// <summary>
	/// Sums the cross products of a triangle fan rooted at the cycle's first vertex, so for a
	/// planar cycle normal becomes twice its area vector. auxil receives the dot product of that
	/// vector with the plane's normal, and its sign compares the cycle's winding with the plane.
	/// Returns false when some edge ends at the begin vertex of the edge before it, or when the
	/// walk takes more steps than edgeCount; in that second case auxil is left untouched.
	/// </summary>
	private static bool ComputeCycleNormalOffset(Portion portion,int plane,int firsteds,ref double auxil) {
		int	feds,
			testfe;
		int xtest,
			ytest;
		Point3D ztest;
		Point3D vect1;
		bool justtriangs=true;
		int stopfe;
		Point3D  normal;
		// stopfe is the first edge, so the do-while below stops after exactly one turn of the
		// ring.
		stopfe=portion.cycles[firsteds].FirstEdge;
		feds=stopfe;
		xtest  = TransformationUtilities.GetBeginVertex(feds , portion);
		ytest  = TransformationUtilities.GetEndVertex(feds , portion);
		feds=TransformationUtilities.GetNextEdge(feds,portion);
		testfe = TransformationUtilities.GetEndVertex(feds , portion);
		// A second edge that returns straight to the first vertex counts as doubling back.
		if (testfe == xtest) justtriangs=false;
		normal=new Point3D();

		vect1 = portion.ifk[xtest] - portion.ifk[ytest];
		// firsteds is reused as a step counter, so a ring that never reaches stopfe ends the walk
		// instead of looping forever.
		firsteds=0;
		do {
			firsteds++;
			if (firsteds>portion.edgeCount) return false;   
			ztest=portion.ifk[xtest] - portion.ifk[testfe];
			Point3D cross=Vector3D.Cross(vect1,ztest);
			normal.X+=cross.X;
			normal.Y+=cross.Y;
			normal.Z+=cross.Z;

			feds = TransformationUtilities.GetNextEdge(feds , portion);

			testfe = TransformationUtilities.GetEndVertex(feds , portion);
			vect1=ztest;
			if (testfe == ytest) justtriangs=false;
			// ytest now holds the begin vertex of the current edge, so on the next pass the test
			// above catches an edge that ends where this one began.
			ytest  = TransformationUtilities.GetBeginVertex(feds , portion);	
		} while (feds != stopfe);
		auxil = portion.planes[plane].X * normal.X + portion.planes[plane].Y * normal.Y + portion.planes[plane].Z * normal.Z;
		return justtriangs;
	}

	/// <summary>
	/// Returns a new array 20 slots longer than ff and copies the first ff entries of vv into it.
	/// For ff=40 the result has 60 slots with 40 copied. vv must hold at least ff entries; a null
	/// vv yields an empty array of length ff+20.
	/// </summary>
	private static ViewState[] ExpandArrayCapacity(ViewState[] vv, int ff) {
		ff += 20;
		ViewState[] rr = new ViewState[ff];
		if (vv == null)
			return rr;
		Array.Copy(vv, rr, ff - 20);
		return rr;
	}

	/// <summary>
	/// A face's contour chain normally ends with 0. A negative terminator instead names a cycle
	/// whose edges, linked through NextEdge and ending with 0, are still pending. Each pending edge
	/// becomes a two-sided spur and is spliced in at the corner found for each of its directions.
	/// If no corner is found it becomes a new contour; if both are found, AttachEdgeToContour
	/// merges or splits contours. Returns false only when contour creation fails.
	/// </summary>
	private static bool RebuildFaceContours(Portion portion) {
		int auxil;
		short j1;
		int fa1, cfe,c,ced1,k,psaux,jauxil;
		int cedmodf = 0;
		int jced2 = 0;
		for (j1 = 1; j1 <= portion.faceCount; j1++)	{
			cfe = portion.faces[j1].FirstContour;
			do {
				c=cfe;
				cfe = portion.cycles[cfe].NextContour;
			} while (cfe>0);
			// Detaching the pending cycle makes the face's chain end at its last real contour.
			if (cfe!=0) {
				cfe=-cfe;
				portion.cycles[c].NextContour=0;
				ced1 = portion.cycles[cfe].FirstEdge;
				while ((auxil=ced1) != 0) {
					ced1 = portion.edgeDatas[ced1].NextEdge;
					// FirstEdge advances before each edge is handled, so the pending cycle is
					// empty once the loop ends.
					portion.cycles[cfe].FirstEdge=ced1;
					// This self-links the edge as a spur: +auxil is followed by -auxil and -auxil
					// by +auxil, under the successor convention used by LinkEdgeSiblings.
					portion.edgeDatas[auxil].NextEdge=-auxil;
					portion.edgeDatas[auxil].PreviousEdge=auxil;
					k=0;
					psaux=FindContourForEdge(portion,j1,auxil,ref cedmodf);
					jauxil=FindContourForEdge(portion,j1,-auxil,ref jced2);
					if (psaux!=0) {
						k++;
						LinkEdgeSiblings(portion, auxil, cedmodf);
					}
					if (jauxil!=0) {
						k++;
						LinkEdgeSiblings(portion, -auxil,  jced2);
					}
					// With k==1 nothing more is needed, because the single splice already hangs
					// the spur inside one contour.
					if (k!=1) {
						if (k==0) {
							if ((fa1=CreateContour(portion,auxil))==0) {
								return false;
							}
							portion.cycles[fa1].NextContour=portion.faces[j1].FirstContour;
							portion.faces[j1].FirstContour=fa1;
						}
						else AttachEdgeToContour(portion,j1,psaux,jauxil,auxil);
					}
				}
			}
		}
		return true;
	}

	/// <summary>
	/// contp and contj are the contours found for the two directions of edge ald. When they are
	/// equal, the edge splits that contour: contp restarts at +ald and a new contour starting at
	/// -ald is prepended to the face. When they differ, the edge joins two rings into one, so contp
	/// is unlinked from the face chain and cleared. Returns false when contp is not in the chain or
	/// CreateContour fails.
	/// </summary>
	private static bool AttachEdgeToContour(Portion portion,int face,int contp,int contj,int ald) {
		int fa1;
		if (contp==contj) {
			if  ((fa1=CreateContour(portion,-ald))==0) {
				return false;
			}
			portion.cycles[contp].FirstEdge=ald;
			portion.cycles[fa1].NextContour=portion.faces[face].FirstContour;
			portion.faces[face].FirstContour=fa1;
		}
		else {
			fa1=portion.faces[face].FirstContour;
			if (fa1==contp) {
				portion.faces[face].FirstContour=portion.cycles[fa1].NextContour;
				portion.cycles[fa1].FirstEdge=0;
				portion.cycles[fa1].NextContour=0;
			}
			else {
				do {
					if (portion.cycles[fa1].NextContour==contp) {
						portion.cycles[fa1].NextContour=portion.cycles[contp].NextContour;
						portion.cycles[contp].FirstEdge=0;
						portion.cycles[contp].NextContour=0;
						return true;
					}
					fa1=portion.cycles[fa1].NextContour;
				} while (fa1!=0);
				return false;
			}
		}
		return true;
	}

	/// <summary>
	/// Splices signed edge fint after corner ebsp, so the ring runs ebsp, fint, -fint, then ebsp's
	/// former successor. The successor of a positive signed edge e is stored in
	/// edgeDatas[e].NextEdge, and that of a negative one in edgeDatas[-e].PreviousEdge. The caller
	/// has already set the link from fint to -fint, so only two links change here.
	/// </summary>
	private static void LinkEdgeSiblings(Portion portion, int fint, int ebsp) {
		if (ebsp>0) {
			if (fint>0) {
				portion.edgeDatas[fint].PreviousEdge=portion.edgeDatas[ebsp].NextEdge;
				portion.edgeDatas[ebsp].NextEdge=fint;
			}
			else {
				portion.edgeDatas[-fint].NextEdge=portion.edgeDatas[ebsp].NextEdge;
				portion.edgeDatas[ebsp].NextEdge=fint;
			}
		}
		else {
			if (fint>0) {
				portion.edgeDatas[fint].PreviousEdge=portion.edgeDatas[-ebsp].PreviousEdge;
				portion.edgeDatas[-ebsp].PreviousEdge=fint;
			}
			else {
				portion.edgeDatas[-fint].NextEdge=portion.edgeDatas[-ebsp].PreviousEdge;
				portion.edgeDatas[-ebsp].PreviousEdge=fint;
			}
		}
	}

	/// <summary>
	/// Searches the face's contours for a signed edge dete that ends at edge's begin vertex and
	/// after which edge can be inserted. That holds when dete is followed by its own reverse (a
	/// spur tip), or when edge's end vertex lies inside the wedge at that corner according to
	/// CheckEdgeWedgeOrientation. The first match wins: please receives dete and the contour index
	/// is returned, or 0 if nothing matches. The face must have at least one contour, because
	/// cycles[FirstContour] is read before any test.
	/// </summary>
	private static int FindContourForEdge(Portion portion,int face,int edge,ref int please) {
		int dete,feds,vertexa,vertb,dual;
		int vj1 = TransformationUtilities.GetBeginVertex(edge , portion);
		int vertfj = TransformationUtilities.GetEndVertex(edge , portion);
		feds = portion.faces[face].FirstContour;
		do {
			vertexa=portion.cycles[feds].FirstEdge;
			dete=vertexa;
			dual = TransformationUtilities.GetEndVertex(dete , portion);
			do {
				if (dual==vj1) {
					vertb=TransformationUtilities.GetNextEdge(dete,portion);
					if (vertb==-dete) {
						please=dete;
						return feds;
					}
					if (CheckEdgeWedgeOrientation(portion,vertfj , dete , vertb , face)) {
						please=dete;
						return feds;
					}
				}
				dete=TransformationUtilities.GetNextEdge(dete,portion);
				dual = TransformationUtilities.GetEndVertex(dete , portion);
			} while (dete!=vertexa);
			feds = portion.cycles[feds].NextContour;
		} while (feds!=0);
		return 0;
	}

	/// <summary>
	/// Tests whether the direction from the vertex shared by ebsp1 (incoming) and ebsp2 (outgoing)
	/// towards bvvertex lies in the wedge of face ald between them. vect1 and vect2 both point into
	/// the shared vertex from the neighbouring corners. The sign of their cross product along the
	/// face normal separates the two turning directions at the corner.
	/// </summary>
	private static bool CheckEdgeWedgeOrientation(Portion portion,int bvvertex,int ebsp1,int ebsp2,int ald) {
		Point3D ncros;
		Vector3D normalp;
		double absval;
		int firp1x;
		Point3D vect1,vect2,vect3;
		double psaux,jaux;
		int firpx=TransformationUtilities.GetBeginVertex(ebsp1 , portion);
		int firp1u=TransformationUtilities.GetEndVertex(ebsp2 , portion);
		firp1x = TransformationUtilities.GetEndVertex(ebsp1 , portion);

		vect1=portion.ifk[firp1x] - portion.ifk[firpx];
		vect2=portion.ifk[firp1x] - portion.ifk[firp1u];
		vect3=portion.ifk[firp1x] - portion.ifk[bvvertex];
		ncros=Vector3D.Cross(vect1,vect2);
		normalp=portion.planes[ald];
		absval=Vector3D.Dot(ncros,new Vector3D(normalp.X,normalp.Y,normalp.Z));
		// Collinear edges form no wedge, so the side is decided by vect1 × vect3 alone: the result
		// is true when it points against the face normal.
		if (Math.Abs(absval)<=TransformationUtilities.Tolerance) {
			ncros=Vector3D.Cross(vect1,vect3);
			absval=Vector3D.Dot(ncros,new Vector3D(normalp.X,normalp.Y,normalp.Z));
			if (absval<0) return true;
			else return false;
		}
		Vector3D ncros2=Vector3D.Cross(vect1,vect3);
		Point3D ncros1=Vector3D.Cross(vect3,vect2);
		// Both dot products are positive only when vect3 lies inside the angle under 180° spanned
		// by vect1 and vect2.
		psaux=Vector3D.Dot(ncros2,new Vector3D(ncros.X,ncros.Y,ncros.Z));
		jaux=Vector3D.Dot(ncros1,new Vector3D(ncros.X,ncros.Y,ncros.Z));
		// Since |absval| exceeds Tolerance here, this branch is the negative turn, where being
		// inside that angle gives true. For the positive turn, being inside gives false.
		if (absval<TransformationUtilities.Tolerance) {
			if (psaux>0 && jaux>0) return true;
			else return false;
		}
		else {
			if (psaux>0 && jaux>0) return false;
			else return true;
		}
	}
 
	/// <summary>
	/// Records cj1 as a portion of psaux. wrappedNpStr stores cj1's id, the start b of this
	/// portion's run in psaux.NbList, the run length len, and hnp, the one-based position of cj1 in
	/// psaux.portions after it is added. For each edge with a negative NextFace or PreviousFace,
	/// the edge link on that side is appended to NbList unless a linear scan finds it already in
	/// this run. Always returns true.
	/// </summary>
	public static bool RegisterPortion(Portion cj1, Solid psaux) {
		NpStr wrappedNpStr=new NpStr();
		cj1.UpdateBoundingBox(null);

		wrappedNpStr.ident=cj1.Id;
		wrappedNpStr.b = psaux.NbList.Count;
		int feds;

		for (feds = 1; feds <= cj1.edgeCount; feds++) {
			int jn,mk;
			int psdual = cj1.edgeDatas[feds].NextFace;
			if (psdual < 0 ||  cj1.edgeDatas[feds].PreviousFace < 0) { 
				// When both faces are negative, NextFace decides and NextEdge is taken.
				if (psdual < 0) mk = cj1.edgeDatas[feds].NextEdge;
				else mk = cj1.edgeDatas[feds].PreviousEdge;
				if (wrappedNpStr.len>0) {
					int jv=wrappedNpStr.b;
					for (jn=0;jn<wrappedNpStr.len;jn++) {
						if (psaux.NbList[jv++]==mk) break;
					}
					if (jn<wrappedNpStr.len) continue;
				} 
				psaux.NbList.Add(mk);
				wrappedNpStr.len++;
			}
		}
		psaux.portions.Add(cj1);
		wrappedNpStr.hnp = psaux.portions.Count;
		psaux.NpStrList.Add (wrappedNpStr);
		return true;
	}

	/// <summary>
	/// Resizes the arrays to pv vertices, ec edges, cc faces and dc contours. The edge, user, face,
	/// plane and contour arrays get one extra slot because they are indexed from 1. When pc is
	/// nonzero, pc vertex slots are opened at novTemp by shifting the block novTemp..MaxNov-1
	/// upward. pv must be at least the old MaxNov plus pc.
	/// </summary>
	public static bool ResizePortionArrays(Portion portion, int pv, int ec, int cc, int dc, int pc) {
		Array.Resize(ref portion.ifk, pv);
		Array.Resize(ref portion.edgeDatas, ec + 1);
		Array.Resize(ref portion.user, ec + 1);
		Array.Resize(ref portion.faces, cc + 1);
		Array.Resize(ref portion.cycles, dc + 1);
		Array.Resize(ref portion.planes, cc + 1);
		if (pc!=0) {
			if (portion.novTemp<portion.MaxNov) { 
				int newnov=portion.novTemp+pc;
				int differ=portion.MaxNov-portion.novTemp;
				// Example: novTemp=10, MaxNov=15, pc=3 moves entries 10–14 to 13–17 and sets
				// novTemp to 13. Array.Copy handles overlapping ranges as if through a temporary.
				// The old MaxNov is needed here, which is why the Max fields are overwritten only
				// afterwards.
				Array.Copy(portion.ifk,portion.novTemp,portion.ifk,newnov,differ);
				portion.novTemp=newnov;
			}
			else portion.novTemp=portion.novTemp+pc;
		}
		portion.MaxNov=pv;
		portion.MaxNoe=ec;
		portion.MaxNof=cc;
		portion.MaxNoc=dc;
		return true;
	}

	/// <summary>
	/// Walks the loop entries dl. Each entry that DecodeLoopEntry flags with newebs==1 starts a
	/// segment from its vertex to the next entry's vertex along edge ebsp1. The segment is clipped
	/// by the plane of the face after ebsp1 and by newplane, and its endpoints are found or added
	/// in secount. secount receives an edge unless both ends fall on one vertex. Returns false when
	/// clipping, vertex lookup, edge creation or angle computation fails.
	/// </summary>
	public static bool SplitPortionByLoop(Portion portion, List<IndexTriple> dl, PlaneEquation newplane, Portion secount, bool firstEl) {

		int last,ebsp1;
		int newebs=-1;
		double firpx=0;
		int j1 = -1;
		int fa1 = -1;
		int k1 = -1;
		bool new_face=false;
		int ucs,penultim,firrv,firef,firef1,jcopy;
		Point3D p1,p1u,firstp1,firstp1u;
		j1=0;
		while (j1<dl.Count) {
			// j1 advances immediately, so dl[j1] below is the following entry, and a flagged entry
			// must not be the last one.
			DecodeLoopEntry(dl[j1].first,ref newebs,ref fa1,ref k1, ref new_face);
			j1++;
			if (newebs==1) {
				ebsp1=FindLoopEdge(portion,dl,j1);
				// Edges whose two faces classify to the same side of newplane are skipped. When
				// either side classifies as 0, the edge is kept only if its angle, stored or
				// computed from the two face planes, is at most π.
				if (new_face) {
					firrv=TransformationUtilities.GetNextFace(ebsp1,portion);
					last=TransformationUtilities.GetNextFace(-ebsp1,portion);
					if (last<0) last=FindAdjacentFace(portion,Math.Abs(ebsp1));
					ucs=ClassifyEdgeSide(portion,ebsp1,newplane);
					penultim=ClassifyEdgeSide(portion,-ebsp1,newplane);
					if (ucs==penultim) continue;

					if (ucs==0 || penultim==0) {
						if (last==0) firpx=portion.edgeDatas[Math.Abs(ebsp1)].Angle;
						else if (firrv>0 && last>0) {
							if ((firpx=ComputeEdgeAngle(portion,ebsp1,(Point3D)portion.planes[firrv],(Point3D)portion.planes[last]))==0) return false;
						}
						if (firpx>Math.PI) continue;
					}
				}
				firrv=TransformationUtilities.GetNextFace(ebsp1,portion);
				p1 = new Point3D(portion.ifk[dl[j1-1].second].X,portion.ifk[dl[j1-1].second].Y,portion.ifk[dl[j1-1].second].Z);
				p1u = new Point3D(portion.ifk[dl[j1].second].X,portion.ifk[dl[j1].second].Y,portion.ifk[dl[j1].second].Z);
				firstp1=p1;
				firstp1u=p1u;

				if (!ClipSegmentToPlanes(ref firstp1,ref firstp1u,(Point3D)portion.planes[firrv],(Point3D)newplane)) return false;
				if ((firef=FindOrAddPortionVertex(ref secount,firstp1))==-1) return false;
				if ((firef1=FindOrAddPortionVertex(ref secount,firstp1u))==-1) return false;
				// An edge index of zero or more gets NextFace set to 1; a negative result is left
				// as is.
				if (firef!=firef1) {
					if ((jcopy=AddPortionEdge(secount,firef,firef1,firstEl))==0) return false;
					if (jcopy>=0) secount.edgeDatas[jcopy].NextFace=1;
				}
			}
		}
		return true;
	}

	/// <summary>
	/// Links the edges of the portion into closed loops and creates a contour for each loop.
	/// Uses bit 4096 of portion.edgeDatas.Type to mark visited edges in the process.
	/// </summary>
	public static bool LinkEdgeLoops(Portion portion)	{
		// dt1 counts the edges placed into loops, and st is the previous contour, so contours are
		// chained in creation order.
		int dso,psaux,dt1,st,firew, firstp1;
		bool retk=true;
		st=dt1=0;
		int firsud;
		do {
			// The paired tests <=0 and >=0 together mean bit 4096 is clear, that is, the edge is
			// unvisited.
			for (dso=1;dso<=portion.edgeCount;dso++) {
				if (((portion.edgeDatas[dso].Type & 4096)<=0) &&
					((portion.edgeDatas[dso].Type & 4096)>=0)) break;
			} 
			if (dso>portion.edgeCount) {
				break;
			}
			dt1++;
			if ((firew=CreateContour(portion,dso))==0) {
				return false;
			}
			if (st!=0) portion.cycles[st].NextContour=firew;
			st=firew;

			firsud=psaux=dso;
			portion.edgeDatas[psaux].Type |=4096;
			bool open=false;
			do {
				// The forward pass links the first unvisited edge that begins where the current
				// edge ends. Each search scans every edge, so linking costs time quadratic in
				// edgeCount.
				firstp1=portion.edgeDatas[psaux].EndVertex;
				for (dso=1;dso<=portion.edgeCount;dso++)	{
					if (portion.edgeDatas[dso].BeginVertex==firstp1 &&
						((portion.edgeDatas[dso].Type & 4096)<=0) &&
						((portion.edgeDatas[dso].Type & 4096)>=0))	{
						portion.edgeDatas[psaux].NextEdge=dso;
						portion.edgeDatas[dso].Type |= 4096;  
						psaux=dso;
						dt1++;
						break;
					}
				}
				// With no continuation the chain is open. It is extended backwards by prepending
				// unvisited edges that end where the chain begins, and the contour starts at the
				// last edge prepended. The chain's last edge keeps whatever NextEdge it already
				// had.
				if (dso>portion.edgeCount) {
					psaux=firsud;
					do {
						firstp1=portion.edgeDatas[psaux].BeginVertex;
						for (dso=1;dso<=portion.edgeCount;dso++) {
							if (portion.edgeDatas[dso].EndVertex==firstp1 &&
								((portion.edgeDatas[dso].Type & 4096)<=0) &&
								((portion.edgeDatas[dso].Type & 4096)>=0)) {
								portion.edgeDatas[dso].NextEdge=psaux;
								psaux=dso;
								portion.edgeDatas[dso].Type |= 4096;  
								dt1++;
								break;
							}
						}
					} while (dso<=portion.edgeCount);
					portion.cycles[firew].FirstEdge=psaux;
					open=true;
					break;
				}
			} while (portion.edgeDatas[psaux].EndVertex!=portion.edgeDatas[firsud].BeginVertex);
			// Only a closed loop wraps its last edge back to the first.
			if (!open) portion.edgeDatas[psaux].NextEdge=firsud;
		} while (dt1<portion.edgeCount);
		
		// Clears the marker on every edge, including edges that already carried bit 4096 before
		// the call.
		for (dso=1;dso<=portion.edgeCount;dso++) {
			if ((portion.edgeDatas[dso].Type & 4096)!=0) {
				portion.edgeDatas[dso].Type &= ~4096;
			}
		}
		return retk;
	}

	/// <summary>
	/// Flushes mf's vertices and triangles through BuildFaces once vertexCount reaches
	/// MaxSegments-3, which leaves room for the up to three vertices this call may add. Triangles
	/// with repeated vertex indices, or judged slivers, are dropped and the call still returns
	/// true. When split is set and auxc is false, the triangle goes through
	/// SplitTriangleAgainstList; an exception there sets auxc, so later calls add triangles
	/// directly. Returns false only when BuildFaces fails.
	/// </summary>
	internal static bool AddTriangleWithSplit(BodyState mf, TriangleVertices jn, bool split, ref bool auxc,double ubox) {
		IndexedTriangle auxr=new IndexedTriangle();
		auxr.activeCount=jn.activeCount;	

		if (mf.vertexCount>=TransformationUtilities.MaxSegments-3) {
			if (!BuildFaces(mf.solid,ref mf.faceIndex,mf.vertices,ubox,mf.triangles)) return false;
			mf.vertexCount=0;
			mf.vertices.Clear();
			mf.triangles.Clear();
		}

		for (int j=0;j<3;j++) {
			auxr.indices[j]=FindOrAddVertex(jn.vertices[j],mf.vertexLookup,ref mf.vertexCount,mf.vertices);
		}
		if (auxr.indices[0]==auxr.indices[1] || auxr.indices[0]==auxr.indices[2] || auxr.indices[1]==auxr.indices[2]) return true;
		if (IsSliverTriangle(jn)) return true;
		if (auxc || !split) mf.triangles.Add(auxr);
		else {
			try {
				SplitTriangleAgainstList(mf,auxr);
			}
			catch(System.Exception) {
				auxc=true;
			}
		}
		return true;
	}
	/// <summary>
	/// Inserts auxr so that a corner touching another triangle's edge becomes a shared corner. For
	/// each existing triangle whose padded box overlaps, it counts coincident corners (zero) and
	/// corners strictly inside an edge of the other triangle: fq for existing corners on auxr's
	/// edges, pc for auxr's corners on existing edges. It then drops, replaces, appends or splits;
	/// splits recurse on the pieces and end the call.
	/// </summary>
	private static void SplitTriangleAgainstList(BodyState mf,IndexedTriangle auxr) {
		IndexedTriangle aux=new IndexedTriangle();
		Point3D[] coordsnn;
		Point3D[] nncoords=new Point3D[3];

		coordsnn= new Point3D[3];
		coordsnn[0]=mf.vertices[auxr.indices[0]];
		coordsnn[1]=mf.vertices[auxr.indices[1]];
		coordsnn[2]=mf.vertices[auxr.indices[2]];
		// Triangles with corners that coincide within Tolerance are discarded without being added.
		if (TransformationUtilities.AreEqualWithin(coordsnn[0],coordsnn[1],TransformationUtilities.Tolerance) || TransformationUtilities.AreEqualWithin(coordsnn[1],coordsnn[2],TransformationUtilities.Tolerance) || TransformationUtilities.AreEqualWithin(coordsnn[2],coordsnn[0],TransformationUtilities.Tolerance)) return;
		
		for (int j=0; j<mf.triangles.Count; j++)	{	
			IndexedTriangle d=new IndexedTriangle();
			d.CopyFrom(mf.triangles[j]);
			nncoords[0]=mf.vertices[d.indices[0]];
			nncoords[1]=mf.vertices[d.indices[1]];
			nncoords[2]=mf.vertices[d.indices[2]];
			if (BoundingBoxesOverlap(nncoords[0],nncoords[1],nncoords[2],coordsnn[0],coordsnn[1],coordsnn[2])) {

				int j1;
				int zerovalp = 0;
				int zerobc = 0;
				int[] fq = new int[3];
				fq[0]=FindDegenerateVertex(coordsnn[0],coordsnn[1],coordsnn[2],nncoords[0]);
				fq[1]=FindDegenerateVertex(coordsnn[0],coordsnn[1],coordsnn[2],nncoords[1]);
				fq[2]=FindDegenerateVertex(coordsnn[0],coordsnn[1],coordsnn[2],nncoords[2]);
				int[] pc = new int[3];

				pc[0]=FindDegenerateVertex(nncoords[0],nncoords[1],nncoords[2],coordsnn[0]);
				pc[1]=FindDegenerateVertex(nncoords[0],nncoords[1],nncoords[2],coordsnn[1]);
				pc[2]=FindDegenerateVertex(nncoords[0],nncoords[1],nncoords[2],coordsnn[2]);
				bool qwerty=TransformationUtilities.AreEqualWithin(coordsnn[0],nncoords[0],TransformationUtilities.Tolerance);
				bool[]	po= new bool[9];
				po[0]=qwerty;
				po[1]=TransformationUtilities.AreEqualWithin(coordsnn[0],nncoords[1],TransformationUtilities.Tolerance);
				po[2]=TransformationUtilities.AreEqualWithin(coordsnn[0],nncoords[2],TransformationUtilities.Tolerance);
				po[3]=TransformationUtilities.AreEqualWithin(coordsnn[1],nncoords[0],TransformationUtilities.Tolerance);
				po[4]=TransformationUtilities.AreEqualWithin(coordsnn[1],nncoords[1],TransformationUtilities.Tolerance);
				po[5]=TransformationUtilities.AreEqualWithin(coordsnn[1],nncoords[2],TransformationUtilities.Tolerance);
				po[6]=TransformationUtilities.AreEqualWithin(coordsnn[2],nncoords[0],TransformationUtilities.Tolerance);
				po[7]=TransformationUtilities.AreEqualWithin(coordsnn[2],nncoords[1],TransformationUtilities.Tolerance);
				po[8]=TransformationUtilities.AreEqualWithin(coordsnn[2],nncoords[2],TransformationUtilities.Tolerance);
				bool same_plane = PointsOnTrianglePlane(nncoords[0],nncoords[1],nncoords[2],coordsnn[0],coordsnn[1],coordsnn[2]);
				int zero=0;
				for (int k=0;k<9;k++) {
					if (po[k]) zero++;
				}
				for (int l=0;l<3;l++)	{
					if (fq[l]>0) zerovalp++;
					if (pc[l]>0) zerobc++;
				}
				// With three shared corners auxr duplicates the existing triangle and is dropped.
				// With two shared corners out of plane, auxr is appended without checking the
				// remaining triangles.
				if (zero>2) return;
				if (zero>1 && !same_plane) {
					mf.triangles.Add (auxr);
					return;
				}
				else if (zero>1 & same_plane) {
					if (zerobc>0) return;
					if (zerovalp>0) {
						mf.triangles[j].CopyFrom(auxr);
						return;
					}
					mf.triangles.Add(auxr);
					return;
				}
				else if (zero==1 && zerobc>1) return;
				else if (zero==1 && zerovalp>1)	{
					mf.triangles[j].CopyFrom(auxr);
					return;
				}
				else if (zerovalp!=0 || zerobc!=0) {
					// For each j1, existing-corner cases are tried before auxr-corner ones.
					// Example: an existing corner V strictly inside auxr's edge 0–1 (fq==1) splits
					// auxr (A,B,C) into (A,V,C) and (V,B,C), and each piece is inserted
					// recursively.
					for (j1=0;j1<3;j1++) {
						if (zerovalp>=1) {
							if (fq[j1]==1) {
								aux.Reset();
								aux.indices[0]=auxr.indices[0];
								aux.indices[1]=d.indices[j1];
								aux.indices[2]=auxr.indices[2];
								SplitTriangleAgainstList(mf,aux);
								aux=new IndexedTriangle();
								aux.Reset();
								aux.indices[0]=d.indices[j1];
								aux.indices[1]=auxr.indices[1];
								aux.indices[2]=auxr.indices[2];
								SplitTriangleAgainstList(mf,aux);
								return;
							}
							else if (fq[j1]==2) {
								aux.Reset();
								aux.indices[0]=auxr.indices[0];
								aux.indices[1]=auxr.indices[1];
								aux.indices[2]=d.indices[j1];
								SplitTriangleAgainstList(mf,aux);
								aux=new IndexedTriangle();
								aux.Reset();
								aux.indices[0]=auxr.indices[0];
								aux.indices[1]=d.indices[j1];
								aux.indices[2]=auxr.indices[2];
								SplitTriangleAgainstList(mf,aux);
								return;
							}
							else if (fq[j1]==3) {
								aux.Reset();
								aux.indices[0]=auxr.indices[1];
								aux.indices[1]=auxr.indices[2];
								aux.indices[2]=d.indices[j1];
								SplitTriangleAgainstList(mf,aux);
								aux=new IndexedTriangle();
								aux.Reset();
								aux.indices[0]=auxr.indices[1];
								aux.indices[1]=d.indices[j1];
								aux.indices[2]=auxr.indices[0];
								SplitTriangleAgainstList(mf,aux);
								return;
							}
						}
						// An auxr corner V on an existing edge splits the existing triangle
						// instead. For pc==1 (edge d0–d1) it becomes (d0,V,d2) in place, (V,d1,d2)
						// is inserted recursively, and auxr is inserted again against the updated
						// list.
						if (zerobc>=1)		{
							if (pc[j1]==1)	{
								aux.Reset();
								aux.indices[0]=d.indices[0];
								aux.indices[1]=auxr.indices[j1];
								aux.indices[2]=d.indices[2];
								mf.triangles[j].CopyFrom(aux);
								aux.indices[0]=auxr.indices[j1];
								aux.indices[1]=d.indices[1];
								aux.indices[2]=d.indices[2];
								SplitTriangleAgainstList(mf,aux);
								SplitTriangleAgainstList(mf,auxr);
								return;
							}
							else if (pc[j1]==2) {
								aux.Reset();
								aux.indices[0]=d.indices[1];
								aux.indices[1]=auxr.indices[j1];
								aux.indices[2]=d.indices[0];
								mf.triangles[j].CopyFrom(aux);
								aux.indices[0]=auxr.indices[j1];
								aux.indices[1]=d.indices[2];
								aux.indices[2]=d.indices[0];
								SplitTriangleAgainstList(mf,aux);
								SplitTriangleAgainstList(mf,auxr);
								return;
							} else if (pc[j1]==3) {
								aux.Reset();
								aux.indices[0]=d.indices[2];
								aux.indices[1]=auxr.indices[j1];
								aux.indices[2]=d.indices[1];
								mf.triangles[j].CopyFrom(aux);
								aux.indices[0]=auxr.indices[j1];
								aux.indices[1]=d.indices[0];
								aux.indices[2]=d.indices[1];
								SplitTriangleAgainstList(mf,aux);
								SplitTriangleAgainstList(mf,auxr);
								return;
							}
						}
					}
				}
			}
		}
		// No overlapping triangle triggered a case, so auxr is appended as is.
		mf.triangles.Add(auxr);
	}

	/// <returns>true if the bounding boxes of the two triangles overlap</returns>
	private static bool BoundingBoxesOverlap (Point3D p1, Point3D p2, Point3D p3, Point3D q1, Point3D q2, Point3D q3) {
		Point3D lo1,hi1;
		Point3D lo2,hi2;
		// Bounding boxes
		lo1 = new Point3D();
		// Each box is padded by 0.01 on every side, so boxes up to 0.02 apart still count as
		// overlapping.
		lo1.X = Math.Min(p1.X, Math.Min(p2.X, p3.X)) - 0.01;
		lo1.Y = Math.Min(p1.Y, Math.Min(p2.Y, p3.Y)) - 0.01;
		lo1.Z = Math.Min(p1.Z, Math.Min(p2.Z, p3.Z)) - 0.01;
		hi1= new Point3D();
		hi1.X = Math.Max(p1.X, Math.Max(p2.X, p3.X)) + 0.01;
		hi1.Y = Math.Max(p1.Y, Math.Max(p2.Y, p3.Y)) + 0.01;
		hi1.Z = Math.Max(p1.Z, Math.Max(p2.Z, p3.Z)) + 0.01;

		lo2= new Point3D();
		lo2.X = Math.Min(q1.X, Math.Min(q2.X, q3.X)) - 0.01;
		lo2.Y = Math.Min(q1.Y, Math.Min(q2.Y, q3.Y)) - 0.01;
		lo2.Z = Math.Min(q1.Z, Math.Min(q2.Z, q3.Z)) - 0.01;
		hi2= new Point3D();
		hi2.X = Math.Max(q1.X, Math.Max(q2.X, q3.X)) + 0.01;
		hi2.Y = Math.Max(q1.Y, Math.Max(q2.Y, q3.Y)) + 0.01;
		hi2.Z = Math.Max(q1.Z, Math.Max(q2.Z, q3.Z)) + 0.01;

		// The boxes are disjoint only if, on some axis, one lies wholly below the other.
		if (hi1.X < lo2.X) return false;
		if (hi1.Y < lo2.Y) return false;
		if (hi1.Z < lo2.Z) return false;

		if (hi2.X < lo1.X) return false;
		if (hi2.Y < lo1.Y) return false;
		if (hi2.Z < lo1.Z) return false;

		return true;
	}

	/// <summary> Returns 1, 2 or 3 if p0 lies in the plane of the triangle (p1,p2,p3) strictly between p1 and p2, p2 and p3, or p3 and p1; 0 otherwise </summary>
	public static int FindDegenerateVertex(Point3D p1,Point3D p2,Point3D p3,Point3D p0) {
		// p0 must lie within 1e-5 of the plane as measured by EvaluatePlane, and must not coincide
		// with a corner. A failed plane computation also gives 0.
		double dd=0;
		Point3D pln = new Point3D();
		if (TransformationUtilities.ComputePlaneEquation(p1,p2,p3,pln, ref dd)==false) return 0;
		if (TransformationUtilities.EvaluatePlane(p0, pln, dd) > 1e-5) return 0;
		if (TransformationUtilities.AreEqualWithin(p1,p0,TransformationUtilities.Tolerance)) return 0;
		if (TransformationUtilities.AreEqualWithin(p2,p0,TransformationUtilities.Tolerance)) return 0;
		if (TransformationUtilities.AreEqualWithin(p3,p0,TransformationUtilities.Tolerance)) return 0;

		// p0 lies between two corners when the unit vectors from p0 to them point in opposite
		// directions. The threshold -0.9999999 allows a deviation from 180° of about 4.5e-4
		// radians, roughly 0.026°. Edges are tested in the order p1p2, p2p3, p3p1, and the first
		// hit is returned.
		Point3D[] vr=new Point3D[3];	
		vr[0]=p1-p0;
		vr[1]=p2-p0;
		vr[2]=p3-p0;
		// A zero-length vector fails normalization and yields 0.
		if (!TransformationUtilities.NormalizeInPlace(vr[0])) return 0;
		if (!TransformationUtilities.NormalizeInPlace(vr[1])) return 0;
		if (!TransformationUtilities.NormalizeInPlace(vr[2])) return 0;

		if (Vector3D.Dot(vr[0],new Vector3D(vr[1].X ,vr[1].Y ,vr[1].Z)) <=-0.9999999) return 1;
		if (Vector3D.Dot(vr[1],new Vector3D(vr[2].X ,vr[2].Y ,vr[2].Z)) <=-0.9999999) return 2;
		if (Vector3D.Dot(vr[2],new Vector3D(vr[0].X ,vr[0].Y ,vr[0].Z)) <=-0.9999999) return 3;
		
		return 0;
	}

	/// <summary>
	/// Returns true when q1, q2 and q3 all lie within 1e-5 of the plane through p1, p2 and p3 as
	/// EvaluatePlane measures it, and false when that plane cannot be computed.
	/// </summary>
	public static bool PointsOnTrianglePlane(Point3D p1,Point3D p2,Point3D p3,Point3D q1,Point3D q2,Point3D q3) {
		Point3D pln = new Point3D();
		double dd=0;
		if (TransformationUtilities.ComputePlaneEquation(p1,p2,p3,pln, ref dd)==false) return false;
		if (TransformationUtilities.EvaluatePlane(q1, pln, dd) > 1e-5) return false;
		if (TransformationUtilities.EvaluatePlane(q2, pln, dd) > 1e-5) return false;
		if (TransformationUtilities.EvaluatePlane(q3, pln, dd) > 1e-5) return false;
		return true;
	}

	/// <summary>
	/// Treats jn as a sliver when any edge has zero length, or when any vertex lies less than 1e-7
	/// from the line through the edge opposite it, using the distance from
	/// ComputeProjectionDistance. Each edge direction is normalized before the distance is taken,
	/// and p1 only receives the projected point.
	/// </summary>
	private static bool IsSliverTriangle(TriangleVertices jn) {
		double limit=(1/Math.Pow(10.0,7.0));
		Point3D p1 = new Point3D();
		Point3D vect=jn.vertices[1]-jn.vertices[0];
		Vector3D vectn = new Vector3D(vect.X , vect.Y ,  vect.Z);
		if (!vectn.Normalize()) return true;
		vect.X = vectn.X;
		vect.Y = vectn.Y;
		vect.Z = vectn.Z;
		if (TransformationUtilities.ComputeProjectionDistance(jn.vertices[0],vect,jn.vertices[2],ref p1)<limit) return true;
		vect=jn.vertices[2]-jn.vertices[1]; 
		vectn = new Vector3D(vect.X , vect.Y , vect.Z);
		if (!vectn.Normalize()) return true;
		vect.X = vectn.X;
		vect.Y = vectn.Y;
		vect.Z = vectn.Z;
		if (TransformationUtilities.ComputeProjectionDistance(jn.vertices[1],vect,jn.vertices[0],ref p1)<limit) return true;
		vect=jn.vertices[0]-jn.vertices[2]; 
		vectn = new Vector3D(vect.X , vect.Y , vect.Z);
		if (!vectn.Normalize()) return true;
		vect.X = vectn.X;
		vect.Y = vectn.Y;
		vect.Z = vectn.Z;
		if (TransformationUtilities.ComputeProjectionDistance(jn.vertices[2],vect,jn.vertices[1],ref p1)<limit) return true;
		return false;
	}
}
