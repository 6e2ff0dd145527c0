/*
 * Draws each border helper onto a white bitmap and reads five probe pixels back as a string of
 * colour letters, so one assertion checks the colour on every side. xUnit builds a new instance
 * for each test, so the constructor's canvas and Graphics start white every time. Tests that draw
 * twice either clear the canvas in between or draw over the previous result.
 */
using System.Drawing;
using System.Linq;
using Xunit;
using static DrawBorderOfControl.BorderOfControl;

/// <summary>
/// Borders drawn on a white 40 x 30 bitmap around (0, 0)-(39, 29): the probes are the middles of
/// the top, left, bottom and right edges, and the top-left corner.
/// </summary>
public class BorderTests
{
	/// <summary>
	/// Width 39 and height 29 put the right and bottom edges on the last column and row of the 40 x
	/// 30 canvas, at x 39 and y 29.
	/// </summary>
	static readonly Rectangle rect = new Rectangle(0, 0, 39, 29);
	readonly Bitmap canvas = new Bitmap(40, 30);
	Graphics g;

	public BorderTests()
	{
		g = Graphics.FromImage(canvas);
		g.Clear(Color.White);
	}

	/// <summary>Names the colour at each probe: R, B, G, Y, W or ? for anything else.</summary>
	string Probes(params int[] xy)
	{
		return string.Concat(Enumerable.Range(0, xy.Length / 2).Select(i => Name(canvas.GetPixel(xy[2 * i], xy[2 * i + 1]))));
	}

	static string Name(Color c)
	{
		string[] names = { "R", "B", "G", "Y", "W" };
		Color[] colours = { Color.Red, Color.Blue, Color.Lime, Color.Yellow, Color.White };
		// The comparison uses ToArgb because GetPixel returns unnamed colours, and those never
		// equal the named Color constants under ==.
		int i = System.Array.FindIndex(colours, k => k.ToArgb() == c.ToArgb());
		return i < 0 ? "?" : names[i];
	}

	string Edges() { return Probes(20, 0, 0, 15, 20, 29, 39, 15, 0, 0); }

	[Fact]
	public void EdgesAreSplitTopLeftFirstColourBottomRightSecond()
	{
		drawSingleEdge(ref g, Color.Red, Color.Blue, rect, 5);
		Assert.Equal("RRBBW", Edges());
		g.Clear(Color.White);
		drawDoubleEdge(ref g, Color.Red, Color.Blue, Color.Lime, Color.Yellow, rect, 0);
		Assert.Equal("RRBBR", Edges());
		// The inner line sits one pixel inside each edge, at y 1, x 1, y 28 and x 38.
		Assert.Equal("GGYY", Probes(20, 1, 1, 15, 20, 28, 38, 15));
	}

	[Fact]
	public void SquareRectanglesDrawOnlyTheVisibleSides()
	{
		draw2ColorRect(ref g, new Point(0, 0), new Point(39, 29), Color.Red, Color.Blue, "14");
		Assert.Equal("RRWWR", Edges());
		// This is drawn over the two-colour result without clearing, and every side probe is
		// overwritten: yellow top, red left, blue bottom and lime right.
		draw4ColorRect(ref g, new Point(0, 0), new Point(39, 29), Color.Red, Color.Blue, Color.Lime, Color.Yellow);
		Assert.Equal("YRBG", Probes(20, 0, 0, 15, 20, 29, 39, 15));
	}

	[Fact]
	public void RoundedRectanglesCutTheCornersUnlessOnlySidesAreAsked()
	{
		DrawRCSingle(ref g, new Point(0, 0), new Point(39, 29), 5, Color.Red, Color.Blue);
		Assert.Equal("RRBBW", Edges());
		DrawRCSingle(ref g, new Point(0, 0), new Point(39, 29), 5, Color.Red, Color.Blue, "1234");
		Assert.Equal("RRBBR", Edges());
	}

	[Fact]
	public void ExactAndControlBordersSplitTheirColoursToo()
	{
		DrawExactSingleRoundRect(ref g, new Point(0, 0), new Point(39, 29), 5, Color.Red, Color.Blue);
		Assert.Equal("RRBW", Probes(20, 0, 0, 15, 38, 15, 0, 0));
		Assert.Contains("B", Probes(20, 28, 20, 29));
		g.Clear(Color.White);
		DrawControlSingleRoundBorder(ref g, new Rectangle(0, 0, 39, 29), 5, Color.Red, Color.Blue, "abcd");
		Assert.Equal("RRBBR", Edges());
		g.Clear(Color.White);
		DrawControlDoubleRoundBorder(ref g, new Rectangle(0, 0, 39, 29), 20, Color.Red, Color.Blue, Color.Lime, Color.Yellow);
		Assert.Equal("RRBBW", Edges());
		Assert.Equal("GGYY", Probes(20, 1, 1, 15, 20, 28, 38, 15));
	}

	[Fact]
	public void TwoColourBordersPutTheCallersClipBack()
	{
		g.SetClip(new Rectangle(0, 0, 20, 30));
		draw双线圆角矩形边框(ref g, Pens.Red, Pens.Blue, Pens.Lime, Pens.Yellow, rect, 5);
		// ClipBounds must still be the rectangle that was set before the call.
		Assert.Equal(new RectangleF(0, 0, 20, 30), g.ClipBounds);
		Assert.Equal("RRWWW", Edges());
		Assert.Equal("GG", Probes(19, 1, 1, 15));
	}
}
