/*
 * Opens the Tagger form and checks that Load fires. It checks that every field marked with
 * AccessedThroughPropertyAttribute holds a non-null object that its named property returns
 * unchanged and that Placed finds inside the form. It then closes the form and checks that
 * FormClosing fired and the form was disposed.
 */
using System.Collections.Generic;
using System.ComponentModel;
using System.Linq;
using System.Reflection;
using System.Runtime.CompilerServices;
using System.Windows.Forms;
using Xunit;

public class TaggerTests
{
	// Whether a control or component sits in the form: a control under the form, a tool strip item
	// or list column on one that does, a context menu on a control that does, else in components.
	static bool Placed(object value, Form form, IContainer components, List<object> all)
	{
		// A context menu counts only when a declared control uses it and that control is itself
		// placed. The list all holds every declared field value.
		if (value is ContextMenuStrip)
			return all.OfType<Control>().Any(c => c.ContextMenuStrip == value && Placed(c, form, components, all));
		if (value is ToolStripItem)
			return Placed(((ToolStripItem)value).Owner, form, components, all);
		if (value is System.Windows.Forms.ColumnHeader)
			return Placed(((System.Windows.Forms.ColumnHeader)value).ListView, form, components, all);
		if (value is Control)
		{
			Control c = (Control)value;
			while (c.Parent != null) c = c.Parent;
			return c == form;
		}
		return components.Components.Cast<object>().Contains(value);
	}

	[Fact]
	public void TaggerOpensWithEveryDeclaredControlAndCloses()
	{
		Form form = new lanvaRex.Tagger();
		bool loaded = false, closing = false;
		form.Load += (s, e) => loaded = true;
		form.FormClosing += (s, e) => closing = true;
		form.Show();
		Application.DoEvents();
		Assert.True(loaded);
		IContainer components = (IContainer)form.GetType().GetField("components", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form);
		var fields = form.GetType().GetFields(BindingFlags.NonPublic | BindingFlags.Instance)
			.Where(f => f.GetCustomAttribute<AccessedThroughPropertyAttribute>() != null).ToList();
		List<object> all = fields.Select(f => f.GetValue(form)).ToList();
		// The number of marked fields is fixed here, so adding or removing one means changing this
		// count.
		Assert.Equal(133, fields.Count);
		foreach (FieldInfo f in fields)
		{
			object value = f.GetValue(form);
			Assert.True(value != null, f.Name);
			// Each marked field names its property in the attribute, and that property must return
			// the same instance as the field.
			Assert.Same(value, form.GetType().GetProperty(f.GetCustomAttribute<AccessedThroughPropertyAttribute>().PropertyName, BindingFlags.NonPublic | BindingFlags.Instance).GetValue(form));
			Assert.True(Placed(value, form, components, all), f.Name);
		}
		form.Close();
		Application.DoEvents();
		Assert.True(closing);
		Assert.True(form.IsDisposed);
	}
}
