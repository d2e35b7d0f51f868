using System.Drawing;
using System.Windows.Forms;

/// <summary>
/// Entry built from an id, a name and a color, with the color method set to by-entity. Its override
/// creates one nr child from that color and name, assigns it a pointer, and adds it to children.
/// </summary>
internal sealed class ColoredEntityEntry : aao
{
	public ColoredEntityEntry(int id, string name, System.Drawing.Color entityColor)
		: base(new object[2] { id, name }, name)
	{
		color = entityColor;
		colorMethod = devDept.Eyeshot.Entities.colorMethodType.byEntity;
		trailerText = StringTable.erk(-510419741);
		typeFlag = 3;
	}

	public override void __n049bafe87a59e1efaf1d3e47(ref int pointer, string name)
	{
		IgesEntity entity = new nr(color, name);
		entity.AssignPointer(ref pointer);
		children.Add(entity);
	}
}
