using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System.ComponentModel;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Class that implements 2D Quad Tree AABB.
    /// </summary>
    public class QuadTree : WorkUnit
    {
        // Max number of faces per leaf node.
        internal int MaxTriCount;

        // Number of vertices or elements in 3DMesh.
        internal int ElementCount;

        // Indices of the elements to analyze.
        protected HashSet<int> _elementsToAnalyze;

        // Entity.
        internal readonly Entity AnalyzedEntity;

        ///<summary>
        /// Root node of the 2D AABB tree.
        ///</summary>
        protected QuadEntityDataNode _root;

        internal int NodeCount = 0;

        ///<summary>
        /// QuadTree constructor
        ///</summary>
        ///<param name="entity">Mesh to create the Quad Tree from</param>
        public QuadTree(Entity entity)
        {
            // Faces are first converted through BuildArraySD, so the tree indexes triangles of a
            // Mesh. Any other entity is indexed by its vertices.
            bool isaMesh = (entity is IFace);
            if (isaMesh)
                AnalyzedEntity = CollisionDetection2D.BuildArraySD(entity);
            else
                AnalyzedEntity = entity;
            ElementCount = isaMesh ? ((Entities.Mesh)AnalyzedEntity).Triangles.Length : AnalyzedEntity.Vertices.Length;

            // determine the maximum triangle count per leaf
            MaxTriCount = 1 + ElementCount / 100; // a limit of 1/100 of total triangles
            // The root box comes from the entity passed in, not from the converted AnalyzedEntity.
            _root = new QuadEntityDataNode(entity.BoxMin, entity.BoxMax, this);
            _elementsToAnalyze = new HashSet<int>();
            int maxInd = isaMesh ? ElementCount : ElementCount - 1;
            for (int i = 0; i < maxInd; i++)
                _elementsToAnalyze.Add(i);
        }

        protected internal QuadTree()
        { }

        /// <summary>
        /// Passing null leaves every field at its default. Otherwise the root and the index set are
        /// the same references as in other, so subdividing either tree affects both.
        /// </summary>
        protected internal QuadTree(QuadTree other)
        {
            if(other == null)
                return;
            this.MaxTriCount = other.MaxTriCount;
            this.NodeCount = other.NodeCount;
            this._root = other._root;
            this.AnalyzedEntity = other.AnalyzedEntity;
            this.ElementCount = other.ElementCount;
            this._elementsToAnalyze = other._elementsToAnalyze;
        }

        /// <summary>
        /// QuadTree constructor
        /// </summary>
        /// <param name="entity">Mesh or PointCloud to create the QuadTree from</param>
        /// <param name="limit">Max number of triangles or points per leaf node</param>
        public QuadTree(Entity entity, int limit)
            : this(entity)
        {
            // Overrides the 1/100 limit computed by the chained constructor.
            this.MaxTriCount = limit;
        }

        public QuadEntityDataNode Root { get { return _root; } }

        protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            int actCount = 0;
            // actCount starts at zero on each run and is passed by reference to the recursive
            // subdivision.
            SpatialSubdivision(_root, _elementsToAnalyze, MaxTriCount, ref actCount, worker);
        }
        
        protected virtual void SpatialSubdivision(QuadEntityDataNode parent, HashSet<int> indexOfElements, int maxTriCount, ref int trCount, BackgroundWorker worker)
        {
            // Counted before the children exist, four per subdivided node.
            NodeCount += 4;
            Point2D min, max;
            
            parent.GetBoudingBox(out min, out max);
            parent.createChildren();
            parent.AssignElements(indexOfElements.ToList(), this, worker);
            // When the node's pointCloud holds as many elements as were handed in, the node
            // becomes a leaf.
            if (parent.pointCloud.Count == indexOfElements.Count)
                parent.MakeLeaf();
        }
    }
}
