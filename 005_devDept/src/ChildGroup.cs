/*
 * Reads a list of child ids from the item's text, then links them to Face2 objects found in the
 * shared item table. It also pushes a vector with its label, and a drawing item, down to the
 * fragments of those faces. ResetResolved works as a state machine that advances one step per
 * call. The first call parses the text into childIds and moves to Parsed. The next call looks up
 * every id and moves to Resolved only when at least one entry was added. SetVector and
 * PropagateUnits do nothing until that second step has built the children list.
 */
using System;
using System.Collections;
using System.Collections.Generic;

internal sealed class ChildGroup : ItemBase {
	private List<int> childIds;
	internal List<Face2> children;

	public ChildGroup(int id, string name, string text, Hashtable itemTable) : base(id, name, text, itemTable) {
		childIds = null;
		ResetResolved();
	}

	/// <summary>
	/// Copies the stored vector into the caller's array, which needs at least three slots. If no
	/// vector has been set, both position and label are left unchanged.
	/// </summary>
	public void GetPosition(ref double[] position, ref string label) {
		if (vector != null) {
			position[0] = vector[0];
			position[1] = vector[1];
			position[2] = vector[2];
			label = vectorLabel;
		}
	}

	public List<int> GetChildIndices() {
		return childIds;
	}

	/// <summary>
	/// The constructor makes one call here, so one more call is needed before the children list
	/// exists.
	/// </summary>
	internal override void ResetResolved() {
		isResolved = false;
		switch (state) {
			case ParseState.Unparsed:
				string source = text;
				// Only the text strictly between the two markers is parsed. For example, with
				// start 4 and end 10, Substring(5, 5) returns the five characters between them.
				int start = source.IndexOf(StringTable.GetString(-510197731));
				int end = source.IndexOf(StringTable.GetString(-510197420));
				childIds = new List<int>();
				string remaining = source.Substring(start + 1, end - start - 1);
				string token = string.Empty;
				int parsed = -1;
				while (remaining.Length > 0) {
					// Each token is trimmed and its first character dropped before parsing. A
					// token such as " A12" becomes "12" and then 12. A token that doesn't parse is
					// stored as -1, which keeps list positions aligned with the text.
					TokenReader.ReadToken(ref remaining, ref token);
					token = token.Trim();
					token = token.Remove(0, 1);
					int childId;
					if (int.TryParse(token, out parsed)) {
						childId = parsed;
					} else {
						childId = -1;
					}
					childIds.Add(childId);
				}
				isResolved = false;
				state = ParseState.Parsed;
				return;
			case ParseState.Parsed:
				// The list is rebuilt on every Parsed-state call. An id that isn't found, or isn't
				// a Face2, adds a null entry, and later loops skip those entries.
				children = new List<Face2>();
				for (int i = 0; i < childIds.Count; i++) {
					int id = childIds[i];
					Face2 face = FindById(id, itemTable) as Face2;
					children.Add(face);
				}
				// With an empty id list the state stays Parsed, so each later call rebuilds the
				// list again.
				if (children.Count > 0) {
					isResolved = true;
					state = ParseState.Resolved;
				}
				break;
			case ParseState.Resolved:
				isResolved = true;
				break;
			default:
				return;
		}
	}

	/// <summary>
	/// Keeps its own three-element copy of the caller's values. It then pushes that copy to each
	/// fragment whose vector has any component equal to -1. A fragment with all three components
	/// set keeps its own vector.
	/// </summary>
	internal override void SetVector(double[] value, string label) {
		hasVector = true;
		vector = new double[3];
		vector[0] = value[0];
		vector[1] = value[1];
		vector[2] = value[2];
		vectorLabel = label;
		if (children != null) {
			foreach (Face2 face in children) {
				if (face == null) continue;
				foreach (int id in face.GetFragmentIds()) {
					// The item table is keyed by id. Ids that are missing from it, or that aren't
					// ItemBase instances, are skipped.
					ItemBase item = itemTable[id] as ItemBase;
					if (item != null) {
						Fragment fragment = item as Fragment;
						bool hasOwnVector = false;
						if (fragment != null && fragment.vector[0] != -1d && fragment.vector[1] != -1d && fragment.vector[2] != -1d) {
							hasOwnVector = true;
						}
						if (fragment != null && !hasOwnVector) {
							fragment.SetVector(vector, vectorLabel);
						}
					}
				}
			}
		}
	}

	/// <summary>
	/// Unlike SetVector, this overwrites source.handle on every fragment reached, with no check of
	/// any existing value.
	/// </summary>
	internal void PropagateUnits(DrawingItem drawingItem) {
		if (children != null) {
			foreach (Face2 face in children) {
				if (face == null) continue;
				foreach (int id in face.GetFragmentIds()) {
					ItemBase item = itemTable[id] as ItemBase;
					if (item != null) {
						Fragment fragment = item as Fragment;
						if (fragment != null) {
							fragment.source.handle = drawingItem;
						}
					}
				}
			}
		}
	}
}
