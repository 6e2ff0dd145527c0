/*
 * Checks the polygon-based shape builders by hit-testing points just inside and just outside each
 * shape, and checks the point generators by counting points at a one-degree step. Tests that
 * change the static exactValue or exactRound restore them in finally, because every other test
 * reads the same fields.
 */
using System.Collections;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;
using Xunit;
using static NewGraphicsPath.exactGraphicsPath;

public class PathTests
{
	[Fact]
	public void RegionsAndFiguresCoverTheirShapes()
	{
		Region circle = circleRegion(50, 50, 20), pie = pieRegion(50, 50, 20, 0, 90);
		Assert.True(circle.IsVisible(65, 50) && circle.IsVisible(50, 31));
		// (35, 35) lies about 21.2 from the centre, just past radius 20.
		Assert.False(circle.IsVisible(35, 35) || circle.IsVisible(71, 50));
		Assert.True(pie.IsVisible(58, 58));
		// Angles 0 to 90 run from +x toward +y, which points down on screen, so only the
		// lower-right quadrant is covered.
		Assert.False(pie.IsVisible(42, 58) || pie.IsVisible(58, 42));
		Region ellipse = ellipseRegion(new Rectangle(0, 0, 40, 20)), ellipse2 = ellipseRegion(20, 10, 20, 10);
		Assert.True(ellipse.IsVisible(38, 10) && ellipse2.IsVisible(38, 10));
		Assert.False(ellipse.IsVisible(1, 1) || ellipse2.IsVisible(1, 1));
		GraphicsPath path = new GraphicsPath();
		addEllipse(ref path, new RectangleF(100, 0, 40, 20));
		addPie(ref path, new RectangleF(0, 100, 40, 40), 180, 270);
		Assert.True(path.IsVisible(138, 10) && path.IsVisible(10, 115));
		Assert.False(path.IsVisible(101, 1) || path.IsVisible(30, 130));
		using (Control control = new Control { Size = new Size(30, 20) })
		using (Graphics g = CreateGraphicsOf(control.Handle))
			Assert.Equal(new SizeF(30, 20), g.VisibleClipBounds.Size);
	}

	[Fact]
	public void PointListsStepByExactValueDegrees()
	{
		float step = exactValue;
		try
		{
			exactValue = 1;
			ArrayList circle = new ArrayList(), pie = new ArrayList(), backwards = new ArrayList(), ellipse = new ArrayList();
			circlePoints(new PointF(0, 0), 10, ref circle);
			piePoints(new PointF(5, 5), 10, 0, 90, ref pie);
			piePoints(new PointF(5, 5), 10, 90, 0, ref backwards);
			ellipsePoints(new PointF(0, 0), 20, 10, ref ellipse);
			// The circle gives 361 points for angles 0 to 360 inclusive, the pie gives the centre
			// plus 91 angles, and 90 down to 0 gives only the centre.
			Assert.Equal(new[] { 361, 92, 1 }, new[] { circle.Count, pie.Count, backwards.Count });
			Assert.Equal(new PointF(10, 0), circle[0]);
			Assert.Equal(new PointF(5, 5), pie[0]);
			Assert.Equal(new PointF(20, 0), ellipse[0]);
			// Index 90 is angle 90, where sin is 1; float trigonometry is inexact, so only three
			// decimals are compared.
			Assert.Equal(10f, ((PointF)ellipse[90]).Y, 3);
		}
		finally
		{
			exactValue = step;
		}
	}

	[Fact]
	public void RoundRealRoundsOrTruncates()
	{
		try
		{
			Assert.Equal(new[] { 3f, -3f }, new[] { roundReal(2.7m), roundReal(-2.7m) });
			exactRound = false;
			Assert.Equal(new[] { 2f, -2f }, new[] { roundReal(2.7m), roundReal(-2.7m) });
		}
		finally
		{
			exactRound = true;
		}
	}

	[Fact]
	public void ArrayListToPointsKeepsOrderAndTurnsNothingIntoEmpty()
	{
		Assert.Empty(arrayListToPoints(new ArrayList()));
		Assert.Equal(new[] { new PointF(1, 2), PointF.Empty }, arrayListToPoints(new ArrayList { new PointF(1, 2), null }));
	}
}
