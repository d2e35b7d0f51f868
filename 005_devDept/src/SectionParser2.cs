/*
 * Parses a record whose text names one root item and a list of child items by id, then matches
 * those ids to the shared item table in a later call. ResetResolved moves through states: the call
 * in the constructor parses the text, the next call looks the items up, and once resolved, each
 * further call only sets the flag.
 */
using System.Collections;
using System.Collections.Generic;

internal sealed class SectionParser2 : ItemBase
{
	private int rootId;
	private List<int> childIds;
	internal ItemBase RootNode;
	private List<ChildNode> children;

	internal SectionParser2( int id, string keyword, string text, Hashtable items )
		: base( id, keyword, text, items )
	{
		rootId = -1;
		childIds = null;
		ResetResolved();
	}

	internal override void ResetResolved()
	{
		isResolved = false;

		switch( state )
		{
			case ParseState.Initial:
			{
				string remaining = text;
				string token = string.Empty;
				int value;

				TokenReader.ReadToken( ref remaining, ref token );
				// Each id token loses its first character before it is parsed; an id that cannot
				// be parsed becomes -1.
				token = token.Trim().Remove( 0, 1 );
				rootId = int.TryParse( token, out value ) ? value : -1;

				int open = remaining.IndexOf( StringTable.GetString( -510197731 ) );
				int close = remaining.IndexOf( StringTable.GetString( -510197420 ) );

				childIds = new List<int>();
				string list = remaining.Substring( open + 1, close - open - 1 );
				string item = string.Empty;

				while( list.Length > 0 )
				{
					TokenReader.ReadToken( ref list, ref item );
					item = item.Trim().Remove( 0, 1 );
					childIds.Add( int.TryParse( item, out value ) ? value : -1 );
				}

				isResolved = false;
				state = ParseState.Parsed;
				return;
			}

			case ParseState.Parsed:
			{
				RootNode = FindById( rootId, itemTable );
				children = new List<ChildNode>();

				foreach( int childId in childIds )
				{
					children.Add( FindById( childId, itemTable ) as ChildNode );
				}

				// A child that is missing or is not a ChildNode is stored as null and does not
				// stop resolution.
				if( RootNode != null && children.Count > 0 )
				{
					isResolved = true;
					state = ParseState.Resolved;
				}
				return;
			}

			case ParseState.Resolved:
				isResolved = true;
				return;

			default:
				return;
		}
	}
}
