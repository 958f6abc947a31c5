// Stand-in for the DevComponents DotNetBar controls, which cannot be had here: each control that the
// Tagger window declares, derived from the nearest Windows Forms type, with only the members that its
// InitializeComponent calls.
using System.Collections.Generic;
using System.ComponentModel;
using System.Windows.Forms;

namespace DevComponents.DotNetBar
{
	public class TabControl : System.Windows.Forms.TabControl { }

	public class TabControlPanel : TabPage { }

	/// <summary>A tab's header: its text is shown on the panel it is attached to.</summary>
	public class TabItem : Component
	{
		public TabItem(IContainer container) { container.Add(this); }
		public string Name { get; set; }
		public Control AttachedControl { get; set; }
		public string Text
		{
			get { return AttachedControl.Text; }
			set { AttachedControl.Text = value; }
		}
	}

	public class Bar : ToolStrip { }

	public class ButtonItem : ToolStripButton { }

	public class ButtonX : Button { }

	public class LabelX : Label { }

	public class ElementStyle : Component
	{
		public ElementStyle(IContainer container) { container.Add(this); }
		public string Name { get; set; }
	}
}

namespace DevComponents.DotNetBar.Controls
{
	public class GroupPanel : GroupBox { }

	public class CheckBoxX : CheckBox { }

	public class TextBoxX : TextBox { }

	public class ComboBoxEx : ComboBox { }
}

namespace DevComponents.DotNetBar.Ribbon
{
	public class RibbonClientPanel : Panel { }
}

namespace DevComponents.AdvTree
{
	/// <summary>A tree with columns, a node connector and element styles.</summary>
	public class AdvTree : TreeView
	{
		public List<ColumnHeader> Columns { get; } = new List<ColumnHeader>();
		public List<DevComponents.DotNetBar.ElementStyle> Styles { get; } = new List<DevComponents.DotNetBar.ElementStyle>();
		public NodeConnector NodesConnector { get; set; }
		public DevComponents.DotNetBar.ElementStyle NodeStyle { get; set; }
	}

	public class ColumnHeader : Component
	{
		public ColumnHeader(IContainer container) { container.Add(this); }
		public string Name { get; set; }
		public string Text { get; set; }
	}

	public class NodeConnector : Component
	{
		public NodeConnector(IContainer container) { container.Add(this); }
		public string Name { get; set; }
	}
}
