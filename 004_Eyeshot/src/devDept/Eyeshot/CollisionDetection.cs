/*
 * Checks 3D entity pairs for collision, either by oriented bounding boxes alone, by oriented boxes
 * refined with octree overlap, or by an accurate geometric intersection. Both intersect methods
 * share one progress counter and report progress and cancellation through the background worker. A
 * block reference as first argument is expanded child by child. Each child is cloned and moved by
 * the block's transformation, then tagged with a CollisionResultItem holding its chain of parent
 * references, and tested against the other entity. When only the second argument is a block
 * reference, the arguments are swapped. Pairs of plain top-level entities are added to
 * collidedTuple directly, and block-derived pairs through FillCollidedTuple. IntersectTree reads
 * each entity's SubdivisionTree, so BuildEntityTree must have built it first.
 */
using devDept.Eyeshot.Entities;
using System.Collections.Generic;
using System;
using devDept.Geometry;
using System.ComponentModel;
using System.Linq;
using System.Xml.Linq;

namespace devDept.Eyeshot
{
    /// <summary>
    /// Builds on the 2D detector and overrides tree building and the two pairwise tests; lists,
    /// blocks, FirstOnly, CheckMethod and progress state come from the base class.
    /// </summary>
    public class CollisionDetection : CollisionDetection2D
    {
        /// <summary>
        /// Forwards every option unchanged; a maxTrianglesNumForOctreeNode of 0 lets
        /// BuildEntityTree use the Octree's own default node size.
        /// </summary>
        public CollisionDetection(IList<Entity> list1, IList<Entity> list2, BlockKeyedCollection blocksCollection, bool firstOnly = true, collisionCheckType checkMethod = collisionCheckType.OB, int maxTrianglesNumForOctreeNode = 0) : base(list1, list2, blocksCollection, firstOnly, checkMethod, maxTrianglesNumForOctreeNode)
        {
        }
        /// <summary>
        /// Single-list form, passing null as the second list to the two-list constructor.
        /// </summary>
        public CollisionDetection(IList<Entity> list, BlockKeyedCollection blocksCollection, bool firstOnly = true, collisionCheckType collisionCheckMethod = collisionCheckType.OB, int maxTrianglesNumForOctreeNode = 0) : this(list, null, blocksCollection, firstOnly, collisionCheckMethod, maxTrianglesNumForOctreeNode)
        {
        }

        /// <summary>
        /// Static, so changing octreeCollisionText changes the progress message for every instance
        /// at once.
        /// </summary>
        static string octreeCollisionTextValue = "Octree check...";
        public static string octreeCollisionText
        {
            get
            { return octreeCollisionTextValue; }
            set
            { octreeCollisionTextValue = value; }
        }

        /// <summary>
        /// Only entities implementing IFace can get a tree; any other type throws before the base
        /// conversion is tried.
        /// </summary>
        protected override Entity GetEntityForSubdivisionTree(Entity entity)
        {
            if (!(entity is IFace))
                throw new EyeshotException(entity.GetType().ToString() + " types are not supported by Subdivision Tree");

            Entity result = base.GetEntityForSubdivisionTree(entity);

            return result;
        }

        /// <summary>
        /// Wraps the converted mesh in an Octree, giving a per-node triangle limit only when
        /// limitTriangles is positive. It seeds the root bounds from the entity's current box, then
        /// builds the tree with the worker so the build can report progress and be cancelled.
        /// </summary>
        protected override void BuildEntityTree(Entity entity, int limitTriangles, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            Entity entForTree = GetEntityForSubdivisionTree(entity);

            if (limitTriangles > 0)
                entity.SubdivisionTree = new Octree((Mesh)entForTree, limitTriangles);
            else
                entity.SubdivisionTree = new Octree((Mesh)entForTree);

            // The Point2D cast selects the Clone used, and the result is cast back to Point3D.
            // This gives the root node its own copy of the bounds instead of a reference to the
            // entity's.
            entity.SubdivisionTree.RootNode.localMin = (Point3D)((Point2D)(entity.currentMin)).Clone();
            entity.SubdivisionTree.RootNode.localMax = (Point3D)((Point2D)(entity.currentMax)).Clone();

            entity.SubdivisionTree.DoWork(worker, doWorkEventArgs);
        }

        protected override bool IntersectTree(Entity ent1, Entity ent2, ref List<Tuple<CollisionResultItem, CollisionResultItem>> collidedTuple, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            // Every call, recursive ones included, advances the shared counter. The maximum is
            // raised to match, so the reported fraction for this call is at most 1.
            currentProgress++;

            if (currentProgress > maximumOctreeProgress)
                maximumOctreeProgress = currentProgress;

            // On cancellation the method returns false, so the pair is treated as not colliding
            // and callers unwind.
            if (!UpdateProgressAndCheckCancelled(currentProgress, maximumOctreeProgress, octreeCollisionText, worker, doWorkEventArgs, false))
                return false;

            if (!(ent1 is BlockReference) && !(ent2 is BlockReference))
            {
                Octree tree1 = (Octree)ent1.SubdivisionTree;
                Octree tree2 = (Octree)ent2.SubdivisionTree;

                // The box starts at the root node's local minimum, with width, depth and height
                // taken as max minus min on X, Y and Z. For min (0,0,0) and max (2,3,4) that is a
                // 2×3×4 box. It is then placed by the entity's accumulated transformation, or by
                // identity when there is none.
                OrientedBoundingRect OBA_1 = new OrientedBoundingBox((Point3D)tree1.RootNode.localMin, (tree1.RootNode.localMax - tree1.RootNode.localMin).X, (tree1.RootNode.localMax - tree1.RootNode.localMin).Y, ((Point3D)tree1.RootNode.localMax - (Point3D)tree1.RootNode.localMin).Z);
                OBA_1.AccumulateTransformation(ent1.OrientedBounding == null ? new Identity() : ent1.OrientedBounding.AccumulatedTransformation ?? new Identity());
                OrientedBoundingRect OBA_2 = new OrientedBoundingBox((Point3D)tree2.RootNode.localMin, (tree2.RootNode.localMax - tree2.RootNode.localMin).X, (tree2.RootNode.localMax - tree2.RootNode.localMin).Y, ((Point3D)tree2.RootNode.localMax - (Point3D)tree2.RootNode.localMin).Z);
                OBA_2.AccumulateTransformation(ent2.OrientedBounding == null ? new Identity() : ent2.OrientedBounding.AccumulatedTransformation ?? new Identity());

                if (OverlapChecker.TreesIntersect(new IntersectionTestInput(OBA_1, tree1.RootNode, OBA_2, tree2.RootNode, currentProgress, CoincidenceAsCollision, this, worker, doWorkEventArgs)))
                {
                    // An entity whose EntityData holds a CollisionResultItem is a clone produced
                    // while expanding a block. Such pairs are not added here, because the block
                    // branch records them through FillCollidedTuple.
                    bool ent1TreeIsDefault = ent1.EntityData != null && ent1.EntityData is CollisionResultItem;
                    bool ent2TreeIsDefault = ent2.EntityData != null && ent2.EntityData is CollisionResultItem;

                    if (!ent1TreeIsDefault && !ent2TreeIsDefault)
                    {
                        CollisionResultItem item1 = new CollisionResultItem { Entity = ent1, Transformation = null, ParentName = string.Empty };
                        CollisionResultItem item2 = new CollisionResultItem { Entity = ent2, Transformation = null, ParentName = string.Empty };
                        collidedTuple.Add(new Tuple<CollisionResultItem, CollisionResultItem>(item1, item2));
                    }

                    return true;
                }
                else
                    return false;
            }
            else if (ent1 is BlockReference)
            {
                var blockReference = (BlockReference)ent1;
                // Uses the cached AccumulatedParentsTransform when present and computes the full
                // transformation from the block table otherwise.
                Transformation transformation = blockReference.AccumulatedParentsTransform ?? blockReference.GetFullTransformation(blocks);
                List<Entity> list = blocks[blockReference.BlockName].Entities;
                bool hasIntersected = false;

                for (int i = 0; i < list.Count; i++)
                {
                    Entity currentEntity = list[i];
                    bool blockReference_IsParent = blockReference.EntityData != null && blockReference.EntityData is CollisionResultItem;
                    // Rebuilds the parent chain for this child. Enumerating a stack yields its top
                    // first, so reversing it before the Stack constructor keeps the original
                    // order. With parents B (top) and A, this gives A,B, so B stays on top. The
                    // enclosing reference is then pushed: the entity recorded in its item when it
                    // is itself a clone, or the reference itself otherwise.
                    Stack<BlockReference> startingParents_stack = blockReference_IsParent ? new Stack<BlockReference>(((CollisionResultItem)blockReference.EntityData).Parents.Reverse()) : new Stack<BlockReference>();
                    startingParents_stack.Push(blockReference_IsParent ? ((BlockReference)((CollisionResultItem)blockReference.EntityData).Entity) : blockReference);
                    CollisionResultItem currentEntityItem = new CollisionResultItem { Entity = currentEntity, Transformation = transformation, ParentName = blockReference.BlockName, Parents = startingParents_stack };

                    if (currentEntity is BlockReference)
                    {
                        BlockReference blockReferenceClone = (BlockReference)currentEntity.Clone();
                        // Composes the parent transformation with the nested reference's own. A
                        // parent translation of (10,0,0) and a child translation of (0,5,0) place
                        // the clone at (10,5,0).
                        blockReferenceClone.SetTransform(transformation * blockReferenceClone.GetFullTransformation(blocks));

                        blockReferenceClone.EntityData = currentEntityItem;
                        // The clone is tested recursively in the first slot, so its own children
                        // get expanded in turn.
                        if (IntersectTree(blockReferenceClone, ent2, ref collidedTuple, worker, doWorkEventArgs))
                        {
                            hasIntersected = true;
                            if (FirstOnly)
                                break;
                        }
                    }
                    else
                    {
                        var entityClone = (Entity)currentEntity.Clone();
                        // By default the clone reuses the source's octree, and the transformation
                        // is applied only to its bounding box. A non-identity transformation with
                        // a non-uniform scale changes the shape, so the geometry is transformed
                        // and a new tree is built. A Mesh is rebuilt with at most 1000 triangles
                        // per node, and a Solid is first converted to a mesh.
                        Octree clonedOctree = (Octree)currentEntity.SubdivisionTree;

                        UtilityEx.CloneInto(currentEntity, entityClone);

                        if (UtilityEx.IsNotIdentity(transformation) && !transformation.IsScaleFactorUniform())
                        {
                            entityClone.TransformBy(transformation);
                            
                            if (entityClone is Mesh)
                            {
                                ((Mesh)entityClone).BuildOctree(1000);
                                clonedOctree = (Octree)entityClone.SubdivisionTree;
                            }
                            else if (entityClone is Solid)
                            {
                                clonedOctree = new Octree(((Solid)entityClone).ConvertToMesh(true));
                                clonedOctree.DoWork(worker, doWorkEventArgs);
                            }
                            else
                                throw new EyeshotException("Unexpected error");
                        }

                        if (clonedOctree != null)
                        {
                            entityClone.SubdivisionTree = clonedOctree;
                            // The box is built from the untransformed root bounds and then moved
                            // by the block's transformation, the same way as for top-level
                            // entities.
                            entityClone.OrientedBounding = new OrientedBoundingBox((Point3D)clonedOctree.RootNode.localMin, (clonedOctree.RootNode.localMax - clonedOctree.RootNode.localMin).X, (clonedOctree.RootNode.localMax - clonedOctree.RootNode.localMin).Y, ((Point3D)clonedOctree.RootNode.localMax - (Point3D)clonedOctree.RootNode.localMin).Z);
                            entityClone.OrientedBounding.AccumulateTransformation(transformation);
                        }
                        else
                        {
                            entityClone.SubdivisionTree = new Octree((Mesh)GetEntityForSubdivisionTree(currentEntity));
                            entityClone.OrientedBounding = new OrientedBoundingBox((Point3D)clonedOctree.RootNode.localMin, (clonedOctree.RootNode.localMax - clonedOctree.RootNode.localMin).X, (clonedOctree.RootNode.localMax - clonedOctree.RootNode.localMin).Y, ((Point3D)clonedOctree.RootNode.localMax - (Point3D)clonedOctree.RootNode.localMin).Z);
                            entityClone.OrientedBounding.AccumulateTransformation(transformation);
                        }

                        entityClone.EntityData = currentEntityItem;
                        // The clone goes second. Being tagged, it stops the recursive call from
                        // adding the pair itself, and FillCollidedTuple records it with its parent
                        // chain.
                        if (IntersectTree(ent2, entityClone, ref collidedTuple, worker, doWorkEventArgs))
                        {
                            hasIntersected = true;
                            FillCollidedTuple(ent2, entityClone, collidedTuple);

                            // With FirstOnly, the first colliding child ends the scan of this
                            // block.
                            if (FirstOnly)
                                break;
                        }
                    }
                }

                return hasIntersected;
            }
            else
            {
                // Only ent2 is a block reference here; swapping the arguments lets the block
                // branch above expand it.
                return IntersectTree(ent2, ent1, ref collidedTuple, worker, doWorkEventArgs);
            }
        }

        protected override bool IntersectOB(Entity ent1, Entity ent2, ref List<Tuple<CollisionResultItem, CollisionResultItem>> collidedTuple, BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs)
        {
            currentProgress++;

            if (currentProgress > maximumOctreeProgress)
                maximumOctreeProgress = currentProgress;

            if (!UpdateProgressAndCheckCancelled(currentProgress, maximumOctreeProgress, obbCollisionText, worker, doWorkEventArgs, false))
                return false;

            // Rejects the pair unless the boxes overlap. When CoincidenceAsCollision is set, boxes
            // that merely touch are also accepted.
            if (!OrientedBoundingRect.DoOverlap(ent1.OrientedBounding, ent2.OrientedBounding) && !(CoincidenceAsCollision && OrientedBoundingRect.DoOverlapOrTouch(ent1.OrientedBounding, ent2.OrientedBounding)))
                return false;

            bool hasIntersected = false;

            if (!(ent1 is BlockReference) && !(ent2 is BlockReference))
            {
                bool ent1IsParent = ent1.EntityData != null && ent1.EntityData is CollisionResultItem;
                bool ent2IsParent = ent2.EntityData != null && ent2.EntityData is CollisionResultItem;

                // With OBWithSubdivisionTree, the box overlap only pre-filters, and the octree
                // test decides. That call advances the progress counter a second time.
                if (CheckMethod == collisionCheckType.OBWithSubdivisionTree)
                    return IntersectTree(ent1, ent2, ref collidedTuple, worker, doWorkEventArgs);

                // With the plain OB method, overlapping boxes already count as a collision.
                hasIntersected = true;

                // Accurate mode intersects deep copies. Block-derived entities are first moved
                // into place by their box's accumulated transformation, and both transformations
                // are passed to Intersects as well.
                if (CheckMethod == collisionCheckType.Accurate)
                {
                    Entity clonedEntity1 = (Entity)ent1.Clone();
                    Entity clonedEntity2 = (Entity)ent2.Clone();

                    UtilityEx.CloneInto(ent1, clonedEntity1);
                    UtilityEx.CloneInto(ent2, clonedEntity2);

                    if (ent1IsParent)
                        clonedEntity1.TransformBy(ent1.OrientedBounding.AccumulatedTransformation);

                    if (ent2IsParent)
                        clonedEntity2.TransformBy(ent2.OrientedBounding.AccumulatedTransformation);

                    hasIntersected = clonedEntity1.Intersects(clonedEntity2, base.CoincidenceAsCollision, ent1.OrientedBounding.AccumulatedTransformation, ent2.OrientedBounding.AccumulatedTransformation);
                }
                
                if (hasIntersected && !ent1IsParent && !ent2IsParent)
                {
                    CollisionResultItem item1 = new CollisionResultItem { Entity = ent1, Transformation = null, ParentName = string.Empty };
                    CollisionResultItem item2 = new CollisionResultItem { Entity = ent2, Transformation = null, ParentName = string.Empty };
                    collidedTuple.Add(new Tuple<CollisionResultItem, CollisionResultItem>(item1, item2));
                }
            }
            else if (ent1 is BlockReference)
            {
                var blockReference = (BlockReference)ent1;
                // Unlike IntersectTree, the transformation here comes from the reference's box,
                // falling back to the full block transformation only when that is null.
                Transformation transformation = blockReference.OrientedBounding.AccumulatedTransformation ?? blockReference.GetFullTransformation(blocks);
                List<Entity> list = blocks[blockReference.BlockName].Entities;

                for (int i = 0; i < list.Count; i++)
                {
                    Entity currentEntity = list[i];
                    bool blockReference_IsParent = blockReference.EntityData != null && blockReference.EntityData is CollisionResultItem;
                    Stack<BlockReference> startingParents_stack = blockReference_IsParent ? new Stack<BlockReference>(((CollisionResultItem)blockReference.EntityData).Parents.Reverse()) : new Stack<BlockReference>();
                    startingParents_stack.Push(blockReference_IsParent ? ((BlockReference)((CollisionResultItem)blockReference.EntityData).Entity) : blockReference);
                    CollisionResultItem currentEntityItem = new CollisionResultItem { Entity = currentEntity, Transformation = transformation, ParentName = blockReference.BlockName, Parents = startingParents_stack };

                    if (currentEntity is BlockReference)
                    {
                        BlockReference blockReferenceClone = (BlockReference)currentEntity.Clone();
                        blockReferenceClone.SetTransform(transformation * blockReferenceClone.GetFullTransformation(blocks));
                        // The child's box is copied so the updates below do not touch the shared
                        // block definition.
                        blockReferenceClone.OrientedBounding = (OrientedBoundingBox)currentEntity.OrientedBounding.Clone();

                        // For a non-identity transformation the clone itself is transformed, and
                        // its box is recomputed only when the transform marked it Modified.
                        // Otherwise the transformation goes to UpdateOrientedBoundingBox.
                        if (UtilityEx.IsNotIdentity(transformation))
                        {
                            blockReferenceClone.TransformBy(transformation);

                            if (blockReferenceClone.OrientedBounding.Modified)
                                blockReferenceClone.UpdateOrientedBoundingBox(new TraversalParams(null, blocks));
                        }
                        else
                        {
                            blockReferenceClone.UpdateOrientedBoundingBox(new TraversalParams(transformation, blocks), true);
                        }

                        blockReferenceClone.EntityData = currentEntityItem;

                        if (IntersectOB(blockReferenceClone, ent2, ref collidedTuple, worker, doWorkEventArgs))
                        {
                            hasIntersected = true;
                            if (FirstOnly)
                                break;
                        }
                    }
                    else
                    {
                        var entityClone = (Entity)currentEntity.Clone();
                        UtilityEx.CloneInto(currentEntity, entityClone);
                        entityClone.OrientedBounding = (OrientedBoundingBox)currentEntity.OrientedBounding.Clone();
                        // The octree is shared by reference with the source entity, not copied.
                        entityClone.SubdivisionTree = currentEntity.SubdivisionTree;

                        // A non-uniform scale changes the shape, so the geometry is transformed
                        // and the box recomputed from it. Any other case just passes the
                        // transformation to the box update.
                        if (UtilityEx.IsNotIdentity(transformation) && !transformation.IsScaleFactorUniform())
                        {
                            entityClone.TransformBy(transformation);

                            if (entityClone.OrientedBounding.Modified)
                                if (entityClone is Mesh)
                                    entityClone.UpdateOrientedBoundingBox(new TraversalParams(null, blocks));
                                else if (entityClone is Solid)
                                    entityClone.UpdateOrientedBoundingBox(new TraversalParams(null, blocks));
                                else
                                    throw new EyeshotException("Unexpected error");
                        }
                        else
                        {
                            entityClone.UpdateOrientedBoundingBox(new TraversalParams(transformation, blocks), true);
                        }

                        entityClone.EntityData = currentEntityItem;

                        // As in IntersectTree, the clone goes second, and FillCollidedTuple
                        // records the hit with its parent chain.
                        if (IntersectOB(ent2, entityClone, ref collidedTuple, worker, doWorkEventArgs))
                        {
                            hasIntersected = true;
                            FillCollidedTuple(ent2, entityClone, collidedTuple);
                            if (FirstOnly)
                                break;
                        }
                    }
                }

                return hasIntersected;
            }
            else
            {
                return IntersectOB(ent2, ent1, ref collidedTuple, worker, doWorkEventArgs);
            }

            // Reached only by the plain-entity branch, when the check method is not
            // OBWithSubdivisionTree.
            return hasIntersected;
        }
    }
}
