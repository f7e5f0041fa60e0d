/*
 * Regenerates a list of entities in two phases. DoWork may run on a background worker: it gathers
 * the entities to rebuild from the list itself and from the blocks that list references, skipping
 * Text and BlockReference, then regenerates each one while reporting progress and stopping if the
 * work is cancelled. WorkCompleted then regenerates the skipped texts and block references in the
 * list and compiles the entities when the layout allows it. It can also release Picture textures
 * when the render context is out of memory, and finally adds the entities to the partial list.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel;
using System.Drawing;
using System.Linq;
using devDept.Geometry;
using devDept.Eyeshot.Entities;

namespace devDept.Eyeshot
{
	/// <summary>
	/// Represents the regeneration process of a list of <see cref="Entity"/> between the <see cref="ViewportLayout.DoWork"/> and <see cref="ViewportLayout.WorkCompleted"/> events.
	/// </summary>
	public class Regeneration : WorkUnit {
		private readonly List<Entity> entities;
		private readonly RegenParams regenParams;
		private int count;
		private readonly RegenerationOptions addEntities;
		private readonly bool preProcessSilhouettes;
		private readonly BlockKeyedCollection<Block> blocks;
		private readonly BlockKeyedCollection<Block> worldReferencedBlocks;
		private readonly bool isAsync;
		private readonly int pos;
		private readonly string progressBarText;

		private List<Entity> partial;

		internal Regeneration(IEnumerable<Entity> entities, BlockKeyedCollection<Block> blocks, BlockKeyedCollection<Block> worldReferencedBlocks, RegenParams regenParams, bool isAsync) : this(entities, blocks, worldReferencedBlocks, regenParams, string.Empty, false, isAsync) { }

		internal Regeneration(IEnumerable<Entity> entities, BlockKeyedCollection<Block> blocks, BlockKeyedCollection<Block> worldReferencedBlocks, RegenParams regenParams, string progressBarText, bool preProcessSilhouettes, bool isAsync, RegenerationOptions addEntities = RegenerationOptions.NotAdded, int pos = 0, List<Entity> partial = null) {
			this.entities = new List<Entity>(entities);
			this.regenParams = regenParams;
			this.blocks = blocks;
			this.worldReferencedBlocks = worldReferencedBlocks;
			this.addEntities = addEntities;
			this.preProcessSilhouettes = preProcessSilhouettes;
			this.isAsync = isAsync;
			this.pos = pos;
			this.progressBarText = progressBarText;

			this.partial = partial;
		}

		/// <summary>
		/// Gets the list of the <see cref="Entity"/> involved in the regeneration operation.
		/// </summary>
		public List<Entity> Entities { get { return entities; } }

		/// <summary>
		/// Gets the <see cref="RegenParams"/> used in the regeneration operation.
		/// </summary>
		public RegenParams RegenParams { get { return regenParams; } }

		/// <summary>
		/// Gets the number of entities regenerated.
		/// </summary>
		public int Count { get { return count; } }

        protected internal override void DoWork(BackgroundWorker worker, DoWorkEventArgs doWorkEventArgs) {
			List<Entity> filteredEntities = new List<Entity>();

			if (blocks != null)
			{
				// Only blocks whose names appear in this set are scanned, so entities in blocks
				// these entities don't reference are left alone.
				HashSet<string> referencedBlocksNames = Geometry.UtilityEx.GetReferencedBlocksNames(this.Entities, blocks.iuj(), worldReferencedBlocks.iuj());
                foreach (Block block in blocks)
                {
                    if (referencedBlocksNames.Contains(block.Name))
					{
						for (int i = 0; i < block.Entities.Count; i++) {
                            Entity entity = block.Entities[i];
                            if (entity is Text || entity is BlockReference) continue;
                            // An entity qualifies if it is flagged RegenAndCompile, or, in async
                            // runs, if its type is one that IsRegenerationRequired lists, whatever
                            // its current mode.
                            if (entity.RegenMode == regenType.RegenAndCompile || (isAsync && IsRegenerationRequired(entity)))
							{
							    filteredEntities.Add(entity);
							}
						}
					}
				}
			}

			foreach(Entity entity in this.Entities) {
				// Text and BlockReference are not handled on this pass; WorkCompleted regenerates
				// those found directly in Entities.
				if (entity is Text || entity is BlockReference) continue;
                if (entity.RegenMode == regenType.RegenAndCompile || (isAsync && IsRegenerationRequired(entity)))
				{
					filteredEntities.Add(entity);
				}
			}

			int totCount = filteredEntities.Count;
			for (int i = 0; i < totCount; i++)
			{
				Entity entity = filteredEntities[i];
				// After Regen the mode drops to CompileOnly, so WorkCompleted knows the entity
				// still needs compiling.
				if (worker != null) entity.RegenMode = regenType.RegenAndCompile;	// inside Worker.DoWork entities are regenerated
				entity.Regen(this.RegenParams);
				entity.RegenMode = regenType.CompileOnly;
				if (preProcessSilhouettes) entity.ssp = entity.PreProcessSilhouettes(new PreProcessSilhouettesParams());
				
				count ++;
				
				// On cancellation this returns early: the remaining entities keep their old mode,
				// Count stays below totCount, and the 100% update is skipped.
				if (!UpdateProgressAndCheckCancelled(i, totCount, this.progressBarText, worker, doWorkEventArgs, false))
					return;
			}

			UpdateProgressTo100(this.progressBarText, worker);
		}

        protected internal override void WorkCompleted(ViewportLayout viewportLayout)
		{
            ViewportLayout.CursorContainer cc = viewportLayout.SetWaitCursor();

            //text and blockReferences (if inside sub blocks) are directly regenerated after the subject is regenerated
            // here are regenerated just those text and brf directly added and not in subBlocks
			foreach (Entity entity in this.Entities)
			{
				// A Text is regenerated only when flagged RegenAndCompile, but every
				// BlockReference is regenerated whatever its mode.
				if ((entity.RegenMode == regenType.RegenAndCompile && entity is Text) || entity is BlockReference)
					entity.Regen(this.RegenParams);
			}
			
			// When this check fails, nothing is compiled and the entities keep their CompileOnly
			// mode.
			if (viewportLayout.isActiveForCsharpCompile())
			{
				CompileParams cParams = new CompileParams(viewportLayout);
				foreach (Entity entity in this.Entities)
                {
					// After compiling, the mode is set to NotNeeded so that later runs skip the
					// entity.
					if (entity.RegenMode != regenType.NotNeeded || entity is BlockReference) {
						cParams.UpdatePattern(entity);
						entity.Compile(cParams);
						entity.RegenMode = regenType.NotNeeded;
					}
                }

                updateBitmapTextures(viewportLayout);
			}
			viewportLayout.RestoreCursor(cc);
			
			viewportLayout.Entities.regenerated = true;
			if(partial != null) addPartials(partial);
		}

		void updateBitmapTextures(ViewportLayout viewportLayout)
		{
			// Textures are released only under memory pressure, for pictures in this list and in
			// every block of the layout.
			if (viewportLayout.renderContext.CheckOutOfMemory()) {
				foreach (Entity entity in this.Entities) {
					if (entity is Picture) ((Picture)entity).releaseBitmapTexture();
				}

				foreach (Block block in viewportLayout.Blocks) {
					foreach (Entity entity in block.Entities)
					{
						if (entity is Picture) ((Picture)entity).releaseBitmapTexture();
					}
				}
			}
		}


		void addPartials(List<Entity> partial)
		{
			// Added appends to the end; Inserted places the entities starting at pos, so pos 0
			// puts them ahead of all existing items; NotAdded leaves partial unchanged.
			switch (addEntities)
            {
				case RegenerationOptions.Added:
					partial.AddRange(this.Entities);
					break;

				case RegenerationOptions.Inserted:
					partial.InsertRange(pos, this.Entities);
					break;
            }
		}

		/// <summary>
		/// In async runs these types are regenerated even when they are not flagged
		/// RegenAndCompile.
		/// </summary>
		internal static bool IsRegenerationRequired(Entity entity) {
			return entity is FemMesh || entity is Curve || entity is Surface || entity is Solid3D || entity is Circle || entity is Ellipse || entity is CompositeCurve || entity is AngularDim || entity is Region;
		}
	}
}
