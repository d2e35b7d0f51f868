/*
 * Hides and shows a TabControl's pages by removing them and reinserting them in their original
 * order. The pages present at construction are recorded in order and all marked visible. Indexes
 * refer to that recorded order, and a page added later is unknown to PageToIndex, which throws for
 * it.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Windows.Forms;
using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
	public class TabPageManager
	{
		private class TabPageInfo
		{
			public TabPage TabPage { get; }
			public bool Visible { get; set; }

			public TabPageInfo(TabPage page, bool visible)
			{
				this.TabPage = page;
				this.Visible = visible;
			}
		}
		private TabPageInfo[] TabPageInfos { get; }
		private TabControl TabControl { get; }
		public TabPageManager(TabControl crl)
		{
			this.TabControl = crl;

			TabPageInfos = new TabPageInfo[TabControl.TabPages.Count];

			for (int i = 0; i < TabControl.TabPages.Count; i++)
			{
				TabPageInfos[i] = new TabPageInfo(TabControl.TabPages[i], true);
			}
		}
		public void SetVisible(TabPage page, bool visible)
		{
			SetVisible(PageToIndex(page), visible);
		}
		/// <summary>
		/// An index outside the recorded pages throws on array access. If the flag does not change,
		/// nothing happens.
		/// </summary>
		public void SetVisible(int index, bool visible)
		{
			if (TabPageInfos[index].Visible == visible)
				return;

			TabPageInfos[index].Visible = visible;

			var visiblePages = new List<TabPage>();
			var invisiblePages = new List<TabPage>();

			foreach (var info in TabPageInfos)
			{
				if (info.Visible)
				{
					visiblePages.Add(info.TabPage);
				}
				else
				{
					invisiblePages.Add(info.TabPage);
				}
			}

			TabControl.SuspendLayout();

			invisiblePages.ForEach(page =>
			{
				if (TabControl.TabPages.Contains(page).Not())
					return;

				TabControl.TabPages.Remove(page);
			});
			// Example with pages A, B, C and B shown again while the tabs read A, C: A matches
			// index 0, C sits at index 1 so B is inserted there, and C then matches index 2.
			visiblePages.ForEach((i, page) =>
			{
				if (TabControl.TabPages.Cast<TabPage>().ToList().ContainsIndex(i))
				{
					if (TabControl.TabPages[i] == page)
						return;
					TabControl.TabPages.Insert(i, page);
				}
				else
				{
					TabControl.TabPages.Add(page);
				}
			});
			TabControl.ResumeLayout();
		}
		public bool GetVisible(TabPage page)
		{
			return TabPageInfos[PageToIndex(page)].Visible;
		}
		public bool GetVisible(int index)
		{
			return TabPageInfos[index].Visible;
		}
		private int PageToIndex(TabPage page)
		{
			foreach (var i in TabPageInfos.Indexes())
			{
				if (TabPageInfos[i].TabPage == page)
				{
					return i;
				}

			}
			throw Exceptions.ArgumentInvalid("page");
		}
	}
}
