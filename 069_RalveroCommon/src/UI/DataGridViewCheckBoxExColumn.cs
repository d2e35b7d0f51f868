    /*
     * Check box column whose cells are DataGridViewCheckBoxCellEx. It holds the settings those
     * cells read through OwningColumn: hide the glyph when read-only, toggle only by the glyph,
     * and an optional paint callback that each cell calls after drawing.
     */
    using System;
    using System.ComponentModel;
    using System.Windows.Forms;
    using Ralvero.Common.Data;

namespace Ralvero.Common.UI
{
    /// <summary>DataGridView のチェックボックス列を拡張した DataGridViewCheckBoxExColumn クラス。</summary>
    public class DataGridViewCheckBoxExColumn : DataGridViewCheckBoxColumn
    {
        /// <summary>ReadOnly 設定時に チェックボックスを非表示にするかどうかを設定する。</summary>
        [DefaultValue(false), RefreshProperties(RefreshProperties.Repaint)]
        public bool IsHideGlyphIfReadOnly
        {
            get => this._IsHideGlyphIfReadOnly;
            set
            {
                if (this._IsHideGlyphIfReadOnly == value)
                {
                    return;
                }

                this._IsHideGlyphIfReadOnly = value;
                // The whole grid is invalidated because every cell in the column reads this flag
                // while painting.
                this.DataGridView?.Invalidate();
            }
        }
        private bool _IsHideGlyphIfReadOnly;

        /// <summary>
        /// Set only through SetPaintAction; null means cells draw no extra content.
        /// </summary>
        internal Action<DataGridViewCellPaintEventArgs>? PaintAction { get; private set; }

        public bool IsSwitchOnlyByGlyph { get; set; }

        public void SetPaintAction(Action<DataGridViewCellPaintEventArgs>? action)
        {
            this.PaintAction = action;
        }

        public DataGridViewCheckBoxExColumn()
        {
            // DataGridViewCheckBoxColumn クラスで使用している DataGridViewCheckBoxCell クラスを独自拡張したクラスで置き換える。
            this.CellTemplate = new DataGridViewCheckBoxCellEx();
        }

        /// <summary>このオブジェクトのコピーを作成する。</summary>
        public override object Clone()
        {
            // The flag is assigned through its setter; the copy belongs to no grid, so no
            // invalidation happens.
            var r = (base.Clone() as DataGridViewCheckBoxExColumn)!;

            r.IsHideGlyphIfReadOnly = IsHideGlyphIfReadOnly;

            return r;
        }
    }
}
