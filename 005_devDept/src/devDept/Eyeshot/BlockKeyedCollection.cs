using System;
using devDept.Graphics;
using devDept.Geometry;
using System.Collections.Generic;

namespace devDept.Eyeshot
{
	[Serializable]
	public abstract class BlockKeyedCollection<T> : EyeshotDisposableKeyedCollection<T> where T : Block, IKeyedCollectionDisposableItem<T>
	{
		/// <summary>
		/// Initializes a new instance of BlockKeyedCollection class that is empty, has the default initial capacity and is case insensitive.
		/// </summary>
		public BlockKeyedCollection() : base( StringComparer.OrdinalIgnoreCase ) { }

		/// <summary>
		/// Initializes a new instance of BlockKeyedCollection class that is empty, has the default initial capacity and it is case sensitive.
		/// </summary>
		/// <param name="comparer"><code>StringComparer.Ordinal</code> to be case sensitive. <code>StringComparer.OrdinalIgnoreCase</code> to be case insensitive.</param>
		public BlockKeyedCollection( StringComparer comparer ) : base( comparer ) { }

		/// <summary>
		/// Initializes a new instance of BlockKeyedCollection class that contains the items of the specified collection and it is case insensitive.
		/// </summary>
		/// <param name="collection">The collection to copy.</param>
		public BlockKeyedCollection( IEnumerable<T> collection ) : base( collection, StringComparer.OrdinalIgnoreCase ) { }

		/// <summary>
		/// Initializes a new instance of BlockKeyedCollection class that contains the items of the specified collection and allows custom string comparer.
		/// </summary>
		/// <param name="collection">The collection to copy.</param>
		/// <param name="comparer"><code>StringComparer.Ordinal</code> to be case sensitive. <code>StringComparer.OrdinalIgnoreCase</code> to be case insensitive.</param>
		internal BlockKeyedCollection( IEnumerable<T> collection, StringComparer comparer ) : base( collection, comparer ) { }

		/// <summary>
		/// The key is the block name, so with the default case-insensitive comparer "Door" and
		/// "door" count as the same key.
		/// </summary>
		protected override string GetKeyForItem( T item )
		{
			return item.Name;
		}

		protected override void InsertItem( int index, T block )
		{
			// Runs before base.InsertItem so that a duplicate name throws while the collection is
			// still unchanged.
			CheckIfVieportEntityExists( block.Name );				

			if( ViewportLayout != null && ViewportLayout.Layers != null )
			{
				bool parentIsVisible = ViewportLayout.Layers.IsVisible();

				foreach( Entities.Entity ent in block.Entities )
				{
					// New block entities take the layer table's current visibility, and their text
					// styles are registered before the block enters the collection.
					ViewportLayout.Layers.SetEntitiesVisibility( ent, parentIsVisible );
					ViewportLayout.TextStyles.AddTextStyle( ent );
				}
			}

			base.InsertItem( index, block );
		}

		/// <summary>
		/// Adds a block.
		/// </summary>
		/// <param name="name">Block's name.</param>
		/// <param name="block">Block to add.</param>
		/// <remarks>This method will obscure an inherited member. Please cast down to eliminate ambiguity. Number returned is zero based.</remarks>
		[Obsolete( "Use the method that accepts the block only instead." )]
		public int Add( string name, T block )
		{
			// The name is set before Add because the collection key is read from block.Name at
			// insertion.
			block.Name = name;
			return Add( block );
		}

		/// <summary>
		/// Throws an EyeshotException if a block or a viewport entity has the same name.
		/// </summary>
		void CheckIfVieportEntityExists( string name )
		{
			if( ViewportLayout == null )
				return;

			// Scene blocks and pending blocks are checked separately so each case gets its own
			// message.
			if( ViewportLayout.GetSceneBlocks().Contains( name ) )
				throw new EyeshotException( "A block with name: " + name + " already exists." );

			if( ViewportLayout.GetPendingBlocks().Contains( name ) )
				throw new EyeshotException( "A viewport entity with name: " + name + " already exists." );
		}

		protected override bool AreEntitiesWith( string name, IList<Entities.Entity> entities )
		{
			foreach( Entities.Entity ent in entities )
			{
				// Block names are compared with AreEqualStrings, which follows the collection's
				// comparer.
				if( ent is Entities.BlockReference && AreEqualStrings( ((Entities.BlockReference)ent).BlockName, name ) )
					return true;
			}
			return false;
		}

		internal override void RenameItem( T replacementBlock, string replacementName )
		{
			string originalName = replacementBlock.Name;

			// Renaming a block that the entity list currently has as a parent throws before any
			// reference is touched.
			CheckIfBlockIsUsed( originalName );

			bool handled = false;

			if( ViewportLayout != null )
			{
				// The current block reference is cleared before names are replaced and set again
				// only after the base rename, so it resolves under the new name.
				Entities.BlockReference curBlockRef = ViewportLayout.Entities.CurrentBlockReference;
				if( curBlockRef != null )
					ViewportLayout.Entities.SetCurrent( null, true );

				ReplaceBlockName( ViewportLayout.Entities, replacementName, originalName );

				foreach( Block b in ViewportLayout.Blocks )
					ReplaceBlockName( b.Entities, replacementName, originalName );

				if( curBlockRef != null )
				{
					base.RenameItem( replacementBlock, replacementName );
					handled = true;
					ViewportLayout.Entities.SetCurrent( curBlockRef, true );
				}
			}

			// When no current reference was restored, the base rename still has to run exactly
			// once.
			if( !handled )
				base.RenameItem( replacementBlock, replacementName );
		}

		protected internal override bool ChangeEntitiesRegenMode( IEnumerable<Entities.Entity> entities, string blockName )
		{
			if( entities == null )
				return false;

			bool regenModeAtLeastOne = false;

			foreach( Entities.Entity ent in entities )
			{
				if( ent is Entities.BlockReference && AreEqualStrings( ((Entities.BlockReference)ent).BlockName, blockName ) )
				{
					((Entities.BlockReference)ent).RegenMode = Entities.regenType.RegenAndCompile;
					// The result is true if at least one matching reference was flagged, so
					// callers can skip a regeneration when nothing matched.
					regenModeAtLeastOne = true;
				}
			}

			return regenModeAtLeastOne;
		}

		private static void ReplaceBlockName( IEnumerable<Entities.Entity> list, string replacementName, string originalName )
		{
			if( list == null )
				return;

			foreach( Entities.Entity ent in list )
			{
				if( ent is Entities.BlockReference && AreEqualStrings( ((Entities.BlockReference)ent).BlockName, originalName ) )
					((Entities.BlockReference)ent).BlockName = replacementName;
			}
		}

		/// <summary>
		/// Removes the block at the specified index.
		/// </summary>
		/// <param name="index">The index of the item to remove.</param>
		protected override void RemoveItem( int index )
		{
			// The name is read before removal because index and item are gone afterwards.
			string name = this[index].Name;
			CheckIfBlockIsUsed( name );
			// References are removed before base.RemoveItem, because RemoveReferencesFromShells
			// does nothing once the name is no longer in the collection.
			RemoveReferencesFromShells( name, true );
			base.RemoveItem( index );
		}

		private void CheckIfBlockIsUsed( string name )
		{
			if( ViewportLayout != null )
			{
				foreach( Entities.BlockReference br in ViewportLayout.Entities.Parents )
				{
					if( AreEqualStrings( name, br.BlockName ) )
						throw new EyeshotException( "The block is currently contained in " + br.BlockName + "." );
				}
			}
		}

		private void RemoveReferencesFromShells( string blockName, bool disposeBlockReferences )
		{
			// Unknown names are ignored.
			if( !TryGetValue( blockName, out T block ) )
				return;

			if( disposeBlockReferences )
			{
				foreach( Block item in this )
					RemoveBlockReferences( item.Entities, blockName, disposeBlockReferences );
			}

			// Top-level viewport references are removed but never disposed here.
			if( ViewportLayout != null )
				RemoveBlockReferences( ViewportLayout.Entities, blockName, false );
		}

		internal void RemoveBlockReferences( IList<Entities.Entity> list, string blockName, bool disposeBlockReferences )
		{
			// The loop runs backwards so that RemoveAt does not shift entries still to be visited.
			for( int i = list.Count - 1; i >= 0; i-- )
			{
				var ent = list[i];

				if( ent is Entities.BlockReference )
				{
					Entities.BlockReference br = (Entities.BlockReference)ent;
					if( AreEqualStrings( br.BlockName, blockName ) )
					{
						if( disposeBlockReferences && DisposeItems )
							br.Dispose();

						list.RemoveAt( i );
					}
				}
			}
		}

		/// <summary>
		/// Removes all items blocks from the collection.
		/// </summary>
		public new void Clear()
		{
			// Block disposal runs with the viewport's render context made current when that
			// context is valid.
			if( ViewportLayout != null && ViewportLayout.IsContextValid( ViewportLayout.renderContext ) )
				ViewportLayout.renderContext.MakeCurrent();

			foreach( Block block in this )
			{
				// false leaves references inside other blocks in place, since every block is
				// cleared anyway.
				RemoveReferencesFromShells( block.Name, false );
				if( DisposeItems )
					block.Dispose();
			}

			base.Clear();
		}

		internal Dictionary<string, Block> RemoveEntitiesOnLayer( string name )
		{
			// ViewportLayout
			if( ViewportLayout != null )
			{
				// Entities removed from scene blocks are not disposed and are not reported in the
				// result.
				foreach( Block block in ViewportLayout.GetSceneBlocks() )
				{
					IList<Entities.Entity> entityList = block.Entities;

					for( int i = entityList.Count - 1; i >= 0; i-- )
					{
						if( entityList[i].LayerName == name )
							entityList.RemoveAt( i );
					}
				}
			}

			Dictionary<string, Block> blocksAffected = new Dictionary<string, Block>();

			// Blocks
			foreach( var block in this )
			{
				IList<Entities.Entity> entityList = block.Entities;

				for( int i = entityList.Count - 1; i >= 0; i-- )
				{
					Entities.Entity ent = entityList[i];

					if( ent.LayerName == name )
					{
						if( DisposeItems )
							ent.Dispose();

						entityList.RemoveAt( i );

						// Each affected block appears once in the result, however many of its
						// entities were removed.
						if( !blocksAffected.ContainsKey( block.Name ) )
							blocksAffected.Add( block.Name, block );
					}
					else
						EntityList.UpdateBlockReferenceRanges( name, ent );
				}
			}

			return blocksAffected;
		}

		internal void RegenerateEntities( double minAxisRatio, double ratioForced2D )
		{
			foreach( Block b in this )
				RegenerateEntityList( b.Entities, minAxisRatio, ratioForced2D, ViewportLayout );
		}

		internal static void RegenerateEntityList( IList<Entities.Entity> entities, double minAxisRatio, double ratioForced2D, ViewportLayout layout )
		{
			RegenParams rp = new RegenParams( minAxisRatio, ratioForced2D, layout );

			// block entities
			Regeneration rege = new Regeneration( entities, null, null, rp, null, false, true, CollectionChange.None, 0, null );
			// Regeneration must come before Compile, which works on the regenerated data.
			rege.DoWork();

			foreach( Entities.Entity ent in entities )
			{
				if( ent.RegenMode == Entities.regenType.RegenAndCompile && ent is Entities.Text || ent is Entities.BlockReference )
					ent.Regen( rp );
			}

			// compile
			CompileParams cp = new CompileParams( layout );

			foreach( Entities.Entity ent in entities )
			{
				// The pattern is updated per entity before compiling, because one CompileParams is
				// shared across the loop.
				cp.UpdatePattern( ent );
				ent.Compile( cp );
				// Resetting to NotNeeded lets the next pass skip entities that did not change.
				ent.RegenMode = Entities.regenType.NotNeeded;
			}
		}
	}
}
