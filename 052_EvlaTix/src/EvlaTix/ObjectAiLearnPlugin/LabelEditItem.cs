/*
 * Wraps one annotation label for the label editor, adding a 1-based list number and the name and
 * color of its tag. SetTag writes the tag's id into the label, then takes the name and color from
 * the owning LabelEditSeq's CommonSeq for that label.
 */
using System.Drawing;
using GalleVio.SqlServerModel;

namespace EvlaTix.ObjectAiLearnPlugin
{
	class LabelEditItem
	{
        private LabelEditSeq Seq { get; }

        public int No { get; set; }
        public ObjectAiLearnLabelInfo Label { get; }
        public ObjectAiLearnTagInfo Tag { get; private set; } = new ObjectAiLearnTagInfo();
        public string Name { get; private set; } = "";
        public Color Color { get; private set; } = Color.Black;
        public string DispName => $"{No}:{Name}";

        public LabelEditItem(LabelEditSeq seq, ObjectAiLearnLabelInfo label)
        {
            Seq = seq;
            Label = label;
        }

        public void SetTag(ObjectAiLearnTagInfo tag)
        {
            Tag = tag;
            Label.TagId = tag.TagId;

            (Name, Color) = Seq.Seq.GetLabelNameAndColor(Label);
        }
    }
}
