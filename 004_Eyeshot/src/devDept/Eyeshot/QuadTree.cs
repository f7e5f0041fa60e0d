using System;
using System.Collections.Generic;
using System.Linq;
using System.ComponentModel;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System.Drawing;

namespace devDept.Eyeshot {
	/// <summary>
	/// Base class that represents a Quad Spatial data structure (QuadTree).
	/// </summary>
	public class QuadTree : WorkUnit {

        internal int MaxElementsPerNode;
		internal int ElementCount;
		protected HashSet<int> _elementsToAnalyze;
		internal readonly Entity Entity;
		internal QuadEntityDataNode RootNode;
		internal int SubdivisionCount;

		/// <summary>
		/// Initializes a new instance of the <see cref="QuadTree" /> class based on an <see cref="Entity"/>.
		/// </summary>
		/// <param name="entity">The subject entity.</param>
		public QuadTree(Entity entity)
		{
			// An IFace entity is used as a Mesh once duplicated vertices are removed; the cast on
			// the next statement throws if it is not a Mesh.
			bool isIFace = entity is IFace;
			if (isIFace)
				Entity = CollisionDetection2D.RemoveDuplicatedVertex(entity);
			else
				Entity = entity;

			ElementCount = isIFace ? ((Mesh)Entity).Triangles.Length : Entity.Vertices.Length;
			// The default leaf limit is 1 + ElementCount/100. For example, 250 triangles give 3
			// and anything under 100 gives 1.
			MaxElementsPerNode = 1 + ElementCount / 100;

            // The root box comes from the entity passed in, not from the deduplicated copy.
            RootNode = new QuadEntityDataNode(((Point2D)entity.BoxMin), ((Point2D)entity.BoxMax), this);

			// A curve with n vertices has n-1 segments, so 5 vertices give the indices 0 to 3.
			int until = isIFace ? ElementCount : ElementCount - 1;
			_elementsToAnalyze = new HashSet<int>();
			for (int i = 0; i < until; i++) _elementsToAnalyze.Add(i);
		}

		protected internal QuadTree() {
			
		}

		/// <summary>
		/// The copy shares RootNode and _elementsToAnalyze by reference. A null source leaves every
		/// field at its default.
		/// </summary>
		protected internal QuadTree(QuadTree other) {
			if (other == null) return;
			MaxElementsPerNode = other.MaxElementsPerNode;
			SubdivisionCount = other.SubdivisionCount;
			RootNode = other.RootNode;
			Entity = other.Entity;
			ElementCount = other.ElementCount;
			_elementsToAnalyze =  other._elementsToAnalyze;
			
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="QuadTree" /> class based on an <see cref="Entity"/> and a maximum number of elements in the end nodes.
		/// </summary>
		/// <param name="entity">The subject entity.</param>
		/// <param name="limit">The maximum number of elements in the end nodes.</param>
		public QuadTree(Entity entity, int limit) : this(entity) {
			// Overrides the limit computed by the base constructor.
			this.MaxElementsPerNode = limit;
		}

		protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs) {
			int trCount = 0;
			SpatialSubdivision(RootNode, _elementsToAnalyze, MaxElementsPerNode, ref trCount, worker);
		}

		protected virtual void SpatialSubdivision(QuadEntityDataNode parent, HashSet<int> indexOfElements, int maxTriCount, ref int trCount, BackgroundWorker worker) {
			// Counts the four children created on each call.
			SubdivisionCount += 4;

			parent.CreateChildren();//create octants
			parent.AssignElements(indexOfElements.ToList(), this, worker);

			// The root kept every element itself, so its empty children are dropped.
			if (parent.ElementIndices.Count == indexOfElements.Count)
				parent.ClearChildren();
		}
		
		/// <summary>
		/// Adds the outline of every node to the viewport in red. The transform applies only to
		/// these new lines.
		/// </summary>
		private void drawChildrenQT(ViewportLayout vpl, Transformation transform)
		{
			List<Entity> dbgList = RootNode.GetBoundaryEntities();

			if (transform != null)
			{
				for (int i = 0; i < dbgList.Count; i++)
					dbgList[i].TransformBy(transform);
			}
			vpl.Entities.AddRange(dbgList, Color.Red);
		}
	}
}
