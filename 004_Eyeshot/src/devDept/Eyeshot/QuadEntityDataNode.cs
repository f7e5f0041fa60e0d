using System;
using System.Collections.Generic;
using System.Linq;
using devDept.Geometry;
using devDept.Eyeshot.Entities;
using System.ComponentModel;

namespace devDept.Eyeshot 
{
	/// <summary>
	/// Represents a node of the <see cref="QuadTree"/>.
	/// </summary>
	public class QuadEntityDataNode : NodeBase
	{
		/// <summary>
		/// ElementIndices holds triangle indices for a Mesh, or segment start indices for a curve,
		/// where segment i runs from vertex i to vertex i+1.
		/// </summary>
		internal QuadTree RootTree;
		internal QuadEntityDataNode[] Children;
		internal HashSet<int/*continuous index*/> ElementIndices;

		/// <summary>
		/// Initializes a new instance of the <see cref="QuadEntityDataNode" /> class.
		/// </summary>
		/// <param name="min">The minimum coordinates of this node's AABB.</param>
		/// <param name="max">The maximum coordinates of this node's AABB.</param>
		/// <param name="root">The root of this node.</param>
		public QuadEntityDataNode(Point2D min, Point2D max, QuadTree root) : base(min, max) {
			ElementIndices = new HashSet<int>();
			this.Children = null;
			this.RootTree = root;
		}

		/// <summary>
		/// Initializes a new instance of the <see cref="QuadEntityDataNode" /> class.
		/// </summary>
		/// <param name="min">The minimum coordinates of this node's AABB.</param>
		/// <param name="max">The maximum coordinates of this node's AABB.</param>
		/// <param name="root">The root of this node.</param>
		/// <param name="indicesElementes">The indexes of the <see cref="Entity"/> elements completely inside this node's AABB.</param>
		public QuadEntityDataNode(Point2D min, Point2D max, QuadTree root, IList<int> indicesElementes) : this(min, max, root) {
            // A null list gives an empty set, and repeated indices collapse to one entry.
            ElementIndices = indicesElementes == null ? new HashSet<int>() : new HashSet<int>(indicesElementes);
        }

		/// <summary>
		/// Initializes a new instance of the <see cref="QuadEntityDataNode" /> class.
		/// </summary>
		/// <param name="min">The minimum coordinates of this node's AABB.</param>
		/// <param name="max">The maximum coordinates of this node's AABB.</param>
		/// <param name="root">The root of this node.</param>
		/// <param name="elementsCount">The number of elements completely inside this node's AABB.</param>
		public QuadEntityDataNode(Point2D min, Point2D max, QuadTree root, int elementsCount) : this(min, max, root)
		{
			ElementIndices = new HashSet<int>();
			// Fills the indices 0 to elementsCount-1; zero or a negative count leaves the set
			// empty.
			for (int i = 0; i < elementsCount; i++) ElementIndices.Add(i);
		}

		/// <summary>
		/// An element belongs to this node only if every one of its vertices lies inside or on the
		/// 2D box, so a triangle crossing a child boundary stays with the parent. For an entity
		/// that is neither Mesh nor ICurve there are no vertices to test, so every index counts as
		/// contained.
		/// </summary>
		internal virtual bool ContainsElement(int index)
		{
			Point2D[] verticesElement = new Point2D[0];
			Entity entity = RootTree.Entity;
			
			if (entity is Mesh)
			{
				Mesh entityMesh = (Mesh)entity;
				verticesElement = new Point2D[3];
				verticesElement[0] = entityMesh.Vertices[entityMesh.Triangles[index].V1];
				verticesElement[1] = entityMesh.Vertices[entityMesh.Triangles[index].V2];
				verticesElement[2] = entityMesh.Vertices[entityMesh.Triangles[index].V3];
			}
			else if (entity is ICurve)
			{
				verticesElement = new Point2D[2];
				verticesElement[0] = entity.Vertices[index];
				// The modulo pairs the last vertex with vertex 0, so index Length-1 never reads
				// past the array.
				verticesElement[1] = entity.Vertices[(index + 1) % entity.Vertices.Length];
			}

			for (int i = 0; i < verticesElement.Length; i++)
			{
				if (!Utility.IsPointInsideOrOntoBBox2D(verticesElement[i], localMin, localMax))
					return false;
			}
			return true;
		}

		/// <summary>
		/// Returns the indices this node could not contain, so the caller can offer them to the
		/// next sibling. The contained ones are pushed down to the children when they exceed
		/// MaxElementsPerNode, and whatever the children reject stays here. Children are tried in
		/// order, so an element lying on a shared edge goes to the first child that accepts it.
		/// </summary>
		internal virtual List<int> AssignElements(IList<int> indicesElements, WorkUnit wu, BackgroundWorker worker) {
			List<int> eleOut;
			int i, count, index;
			List<int> tempInd = new List<int>(indicesElements.Count);
			eleOut = new List<int>(indicesElements.Count);
			
			for (i = 0; i < indicesElements.Count; i++)
			{
				if (ContainsElement(indicesElements[i]))
					eleOut.Add(indicesElements[i]);
				else
					tempInd.Add(indicesElements[i]);
			}

			count = eleOut.Count;
			if (count > 0) {
				if (count > RootTree.MaxElementsPerNode) {
					if (Children == null || Children.Length == 0)
						CreateChildren();

					for (index = 0; index < Children.Length; index++) {
						eleOut = Children[index].AssignElements(eleOut, wu, worker);
					}

					// No child accepted anything, so the split brought no gain and the empty
					// children are dropped.
					if (eleOut.Count == count)
						ClearChildren();
				}
				if (eleOut.Count > 0)
					AddElements(eleOut);
				
				// Reports progress as elements placed in this subtree against the total element
				// count.
				wu.UpdateProgress(count, RootTree.ElementCount, "Searching...", worker, false);
			}
			return tempInd;
		}
		// this method is used just by the methods in this classe, plus the "SpatialSubdivision" method
		internal virtual void CreateChildren() {
			// Replaces any existing children with the four quadrants: 0 upper right, 1 upper left,
			// 2 lower left, 3 lower right. For the box (0,0)-(4,2) they are (2,1)-(4,2),
			// (0,1)-(2,2), (0,0)-(2,1) and (2,0)-(4,1).
			Children = new QuadEntityDataNode[4];
			Children[0] = new QuadEntityDataNode(localMin + (localMax - localMin) / 2.0, localMax, RootTree);
			Children[1] = new QuadEntityDataNode(new Point2D(localMin.X, localMin.Y + (localMax.Y - localMin.Y) / 2.0), new Point2D(localMin.X + (localMax.X - localMin.X) / 2.0, localMax.Y), RootTree);
			Children[2] = new QuadEntityDataNode(localMin, localMin + (localMax - localMin) / 2.0, RootTree);
			Children[3] = new QuadEntityDataNode(new Point2D(localMin.X + (localMax.X - localMin.X) / 2.0, localMin.Y), new Point2D(localMax.X, localMin.Y + (localMax.Y - localMin.Y) / 2.0), RootTree);
		}

		internal bool HasChildren() {
			return Children != null && Children.Length != 0;
		}

		/// <summary>
		/// A null set is rebuilt from the list; otherwise the list is merged in and duplicates are
		/// ignored.
		/// </summary>
		internal void AddElements(IList<int> list) {
			if (ElementIndices == null) {
                ElementIndices = new HashSet<int>(list);
                return;
			}

			for (int i = 0; i < list.Count; i++)
				ElementIndices.Add(list[i]);
		}
		
		internal virtual void ClearChildren() {
			Children = null;
		}

		/// <summary>
		/// Emits the four edges of this box on the XY plane and then recurses, so an edge shared
		/// with a child appears more than once.
		/// </summary>
		internal List<Entity> GetBoundaryEntities() {
			List<Entity> eleOut = new List<Entity>();

			eleOut.Add(new Line(Plane.XY, localMin, new Point2D(localMin.X, localMax.Y)));
			eleOut.Add(new Line(Plane.XY, localMin, new Point2D(localMax.X, localMin.Y)));
			eleOut.Add(new Line(Plane.XY, new Point2D(localMax.X, localMin.Y), localMax));
			eleOut.Add(new Line(Plane.XY, new Point2D(localMin.X, localMax.Y), localMax));
			
			if (HasChildren())
			{
				for (int i = 0; i < Children.Length; i++)
				{
					eleOut.AddRange(Children[i].GetBoundaryEntities());
				}
			}
			return eleOut;
		}
	}
}
