using System;
using System.Drawing;
using System.Reflection;
using System.Windows.Forms;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

/// <summary>
/// Raises events as Windows Forms does, through the controls' protected On… methods.
/// </summary>
static class Ui
{
	public static void Raise(Control target, string method, EventArgs e)
	{
		target.GetType().GetMethod(method, BindingFlags.Instance | BindingFlags.NonPublic).Invoke(target, new object[] { e });
	}

	/// <summary>
	/// Presses the left button on c with the pointer at the screen point from, moves it to the
	/// point to (the controls read the pointer's screen position) and releases it.
	/// </summary>
	public static void Drag(Control c, Point from, Point to)
	{
		MouseEventArgs left = new MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0);
		Cursor.Position = from;
		Raise(c, "OnMouseDown", left);
		Cursor.Position = to;
		Raise(c, "OnMouseMove", left);
		Raise(c, "OnMouseUp", left);
	}
}
