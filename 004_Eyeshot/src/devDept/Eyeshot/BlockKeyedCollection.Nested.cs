/*
 * Keeps a named, key-unique set of blocks and keeps the rest of the viewport consistent with it.
 * Keys come from each block's Name and are compared case-insensitively by default. Insertion first
 * checks the name against the viewport's other name sets, then passes each contained entity to the
 * layer and text-style tables. Renaming rewrites the BlockName of matching references in the
 * viewport's entities and in every block, while removal deletes those references. Both are refused
 * while a reference to the block is among the viewport's parents. Static helpers regenerate and
 * compile entity lists.
 */
using devDept.Eyeshot.Entities;
using devDept.Graphics;
using System;
using System.Collections.Generic;

namespace devDept.Eyeshot
{
	[Serializable]
	public abstract class BlockKeyedCollection<T> : EyeshotDisposableKeyedCollection<T> where T : Block, IKeyedCollectionDisposableItem<T>
	{
		/// <summary>
		/// OrdinalIgnoreCase makes "Door" and "DOOR" map to the same key.
		/// </summary>
		public BlockKeyedCollection() : base(StringComparer.OrdinalIgnoreCase)
		{
		}

		public BlockKeyedCollection(StringComparer comparer) : base(comparer)
		{
		}

		public BlockKeyedCollection(IEnumerable<T> collection) : base(collection, StringComparer.OrdinalIgnoreCase)
		{
		}

		internal BlockKeyedCollection(IEnumerable<T> collection, StringComparer comparer) : base(collection, comparer)
		{
		}

		protected override string GetKeyForItem(T item)
		{
			return item.Name;
		}

		protected override void InsertItem(int index, T block)
		{
			// CheckName runs first and base.InsertItem runs last, so a rejected name throws before
			// any entity is touched and leaves the collection unchanged.
			CheckName(block.Name);

			if (ViewportLayout != null && ViewportLayout.Layers != null)
			{
				// Read once and passed to every per-entity call below. The whole pass is skipped
				// when the viewport or its layer table is null.
				bool layersCanBeModifiedLocally = ViewportLayout.Layers.jiq();

				foreach (Entity ent in block.Entities)
				{
					ViewportLayout.Layers.jip(ent, layersCanBeModifiedLocally);
					ViewportLayout.TextStyles.kbt(ent);
				}
			}

			base.InsertItem(index, block);
		}

		/// <summary>
		/// <b>Please use the method that accepts the block only instead.</b>
		/// </summary>
		[Obsolete("Use the method that accepts the block only instead.")]
		public int Add(string name,T block)
		{
			// The name is set before Add, so it stays changed on the block even if CheckName then
			// rejects it.
			block.Name = name;
			return Add(block);
		}

		private void CheckName(string name)
		{
			if (ViewportLayout == null) return;

			// Each of the two viewport name sets gives its own message suffix. With no viewport,
			// no check is made.
			if (ViewportLayout.lmv().Contains(name))
				throw new EyeshotException(StringResources.fjn(1687153112) + name + StringResources.fjn(1687085843));

			if (ViewportLayout.lmw().Contains(name))
				throw new EyeshotException(StringResources.fjn(1687153112) + name + StringResources.fjn(1687085981));
		}

		protected override bool AreEntitiesWith(string name,IList<Entity> entities)
		{
			foreach (Entity ent in entities)
			{
				// Returns at the first block reference whose BlockName matches under
				// AreEqualStrings.
				if (ent is BlockReference blockRef && AreEqualStrings(blockRef.BlockName, name))
					return true;
			}

			return false;
		}

		internal override void ChangeItemKey(T item, string key)
		{
			string oldName = item.Name;
			// Throws before any reference is rewritten, so a refused rename leaves everything
			// untouched.
			CheckNestedBlocks(oldName);

			bool found = false;
			if (ViewportLayout != null)
			{
				// The current block reference is cleared while references are renamed and is set
				// again only after the base key change, so it is restored once the collection
				// holds the new key. With no current reference, the key change happens at the end
				// instead.
				BlockReference backupCurrent = ViewportLayout.Entities.CurrentBlockReference;
				if (backupCurrent != null)
					ViewportLayout.Entities.SetCurrent(null, true);

				// References are renamed before the key changes, both in the viewport's own
				// entities and inside every block.
				UpdateEntitiesWith(ViewportLayout.Entities, key, oldName);

				foreach (Block block in ViewportLayout.Blocks)
					UpdateEntitiesWith(block.Entities, key, oldName);

				if (backupCurrent != null)
				{
					base.ChangeItemKey(item, key);
					found = true;
					ViewportLayout.Entities.SetCurrent(backupCurrent, true);
				}
			}

			if (!found)
				base.ChangeItemKey(item, key);
		}

		/// <summary>
		/// Updates entities that reference the block named <paramref name="blockName"/> to require regeneration and compilation.
		/// </summary>
		/// <returns>True if at least one entity referencing the block was updated; otherwise, false.</returns>
		protected internal override bool ChangeEntitiesRegenMode(IEnumerable<Entity> entities, string blockName)
		{
			// A null list counts as no update.
			if (entities == null)
				return false;

			bool entitiesUpdated = false;

			foreach (var ent in entities) 
			{
				if (ent is BlockReference br && AreEqualStrings(br.BlockName,blockName))
				{
					br.RegenMode = regenType.RegenAndCompile;
					entitiesUpdated = true;
				}
			}

			return entitiesUpdated;
		}

		static void UpdateEntitiesWith(IEnumerable<Entity> entities, string newName, string oldName)
		{
			if (entities == null) return;

			foreach (var ent in entities)
			{
				if (ent is BlockReference blockRef && AreEqualStrings(blockRef.BlockName,oldName))
					blockRef.BlockName = newName;
			}
		}

		protected override void RemoveItem(int index)
		{
			// The name is read before removal. If CheckNestedBlocks throws, nothing is removed.
			string key = this[index].Name;
			CheckNestedBlocks(key);
			RemoveEntitiesWith(key, true);

			base.RemoveItem(index);
		}

		private void CheckNestedBlocks(string name)
		{
			if (ViewportLayout != null)
			{
				foreach (BlockReference bRef in ViewportLayout.Entities.Parents)
					if (name == bRef.BlockName)
						throw new EyeshotException(StringResources.fjn(1687086064) + bRef.BlockName + StringResources.fjn(1687086037));
			}
		}

		private void RemoveEntitiesWith(string name,bool disposeBlockRef)
		{
			T block;
			// Only names present in this collection are processed.
			if (!TryGetValue(name, out block)) return;

			// References nested in blocks are removed only when disposeBlockRef is true.
			// References in the viewport's entities are always removed but never disposed here.
			if (disposeBlockRef)
			{
				foreach (T Item in this)
				{
					RemoveReferencesFromList(Item.Entities, name, true);
				}
			}

			if (ViewportLayout != null)
				RemoveReferencesFromList(ViewportLayout.Entities, name, false);
		}

		internal void RemoveReferencesFromList(IList<Entity> entities, string name, bool disposeBlockRef)
		{
			// Walks backward so RemoveAt does not shift entries still to be visited. Matching uses
			// ==, which is case-sensitive.
			for (int i = entities.Count - 1; i >= 0; i--)
			{
				Entity ent = entities[i];

				if (ent is BlockReference bRef)
				{
					if (bRef.BlockName == name)
					{
						if (disposeBlockRef && DisposeItems)
							bRef.Dispose();

						entities.RemoveAt(i);
					}
				}
			}
		}

		public void Clear()
		{
			// The render context is made current before blocks are disposed, when that check on it
			// passes.
			if (ViewportLayout != null && ViewportLayout.lnb(ViewportLayout.renderContext))
			{
				ViewportLayout.renderContext.MakeCurrent();
			}

			foreach (var block in this)
			{
				// Passes false, so only the viewport's references are removed. References inside
				// other blocks go with those blocks.
				RemoveEntitiesWith(block.Name, false);

				if (DisposeItems)
					block.Dispose();
			}

			base.Clear();
		}

		internal Dictionary<string, Block> RemoveEntitiesOnLayer(string layerName)
		{
			Dictionary<string, Block> changedBlocks = new Dictionary<string, Block>();

			if (ViewportLayout != null)
			{
				// Entities on the layer are removed from the blocks in lmv() without disposal and
				// without being recorded in the result.
				foreach (Block block in ViewportLayout.lmv())
				{
					var entities = block.Entities;

					for (int i = entities.Count - 1; i >= 0; i--)
					{
						if (entities[i].LayerName == layerName)
							entities.RemoveAt(i);
					}
				}
			}

			// Remove entities in blocks
			foreach (Block block in this)
			{
				var entities = block.Entities;
				// Backward walk, e.g. [A on L, B on X, C on L] with layer L: i=2 removes C, i=1
				// keeps B, i=0 removes A, leaving [B]. The block is recorded once however many
				// entities are removed.
				for (int i = entities.Count - 1; i >= 0; i--)
				{
					Entity ent = entities[i];
					if (ent.LayerName == layerName)
					{
						if (DisposeItems)
							ent.Dispose();
						entities.RemoveAt(i); 

						if (!changedBlocks.ContainsKey(block.Name))
							changedBlocks.Add(block.Name, block);
					}
					else
					{
						// Entities that stay are still passed to EntityList.ith with the layer
						// name.
						EntityList.ith(layerName, ent);
					}
				}
			}

			return changedBlocks;
		}

		internal void RegenerateEntities(double matrixScale, double maxScaleInsertMultiplier)
		{
			foreach (Block block in this)
				RegenerateList(block.Entities, matrixScale, maxScaleInsertMultiplier, this.ViewportLayout);
		}

		internal static void RegenerateList(IList<Entity> entities,double matrixScale, double maxScaleInsertMultiplier, ViewportLayout viewportLayout)
		{
			RegenParams initialPars = new RegenParams(matrixScale, maxScaleInsertMultiplier, viewportLayout);
			// Regenerates the whole list in one pass. Text entities marked RegenAndCompile and
			// every block reference are then regenerated again individually with the same
			// parameters.
			Regeneration regeneration = new Regeneration(entities, null, null, initialPars, null, false, true, default(RegenerationOptions), 0, null);
			regeneration.DoWork();

			foreach (var ent in entities)
			{
				if ((ent.RegenMode == regenType.RegenAndCompile && ent is Entities.Text) || ent is BlockReference)
				{
					ent.Regen(initialPars);
				}
			}

			//Compile again in case regenMode was RegenAndCompile
			CompileParams compileParams = new CompileParams(viewportLayout);

			foreach (Entity ent in entities)
			{
				compileParams.UpdatePattern(ent);
				ent.Compile(compileParams);
				// Every entity ends compiled with RegenMode reset to NotNeeded.
				ent.RegenMode = regenType.NotNeeded;
			}
		}
	}
}
