/*
 * Renders the gradient and colour helpers into bitmaps and samples pixels at the ends of each
 * strip. Where blending can shift values the comparison allows a tolerance, and where the
 * arithmetic is fixed it is exact. New bitmaps start fully transparent, so an alpha of 0 marks
 * pixels that no drawing reached.
 */
using System;
using System.Drawing;
using Xunit;
using static 按钮背景图函数库.buttonGradientBackground;

public class GradientTests
{
	static readonly Color pink = Color.FromArgb(255, 206, 231);

	static void Near(Color expected, Color actual)
	{
		// A summed R, G and B difference of up to 24 is allowed, so (255, 206, 231) against (250,
		// 200, 225) passes at 17; alpha is ignored.
		Assert.True(Math.Abs(expected.R - actual.R) + Math.Abs(expected.G - actual.G) + Math.Abs(expected.B - actual.B) <= 24, expected + " ~ " + actual);
	}

	[Fact]
	public void ButtonBackgroundsAreGradientsDrawnOverTheRectangle()
	{
		Bitmap bg1 = btnVertBg1(pink), bg2 = btnVertBg2(pink), bg3 = btnVertBg3();
		Near(pink, bg1.GetPixel(0, 0));
		Near(Color.White, bg1.GetPixel(0, 49));
		Near(Color.White, bg2.GetPixel(0, 0));
		Near(pink, bg2.GetPixel(0, 49));
		Near(Color.FromArgb(192, 0, 192), bg3.GetPixel(0, 0));
		Near(Color.FromArgb(242, 50, 242), bg3.GetPixel(0, 49));
		Bitmap canvas = new Bitmap(30, 30);
		Graphics g = Graphics.FromImage(canvas);
		// The first and last rows of the 50-row background are expected at the target's top-left
		// pixel (5, 5) and bottom-right pixel (24, 24).
		drawBMPVert(ref g, new Rectangle(5, 5, 20, 20), bg3);
		Near(bg3.GetPixel(0, 0), canvas.GetPixel(5, 5));
		Near(bg3.GetPixel(0, 49), canvas.GetPixel(24, 24));
		Assert.Equal(0, canvas.GetPixel(4, 5).A);
		Assert.Equal(0, canvas.GetPixel(25, 5).A);
	}

	[Fact]
	public void AddRGBValChangesTheNamedChannelsWithin0To255AndIsOpaque()
	{
		Color c = Color.FromArgb(10, 100, 150, 200);
		Assert.Equal(Color.FromArgb(100, 250, 200), AddRGBVal(c, 100, "Green"));
		// With no channel named, all three change and each is clamped: 100+100=200, 150+100=250,
		// and 200+100=300 becomes 255; the input's alpha of 10 becomes 255.
		Assert.Equal(Color.FromArgb(200, 250, 255), AddRGBVal(c, 100));
		// Adding -300 drives red and blue to 0, while green keeps 150.
		Assert.Equal(Color.FromArgb(0, 150, 0), AddRGBVal(c, -300, "redblue"));
		Assert.Equal(Color.FromArgb(100, 150, 200), AddRGBVal(c, 100, "none"));
		Assert.Equal(Color.FromArgb(245, 235, 225), invertColor(Color.FromArgb(10, 20, 30)));
	}

	[Fact]
	public void GradientsRunFromTheStartToTheEndColour()
	{
		Bitmap vert = vertGradient(Color.Black, Color.White, 50), horz = btnHorzGradient(pink, 50);
		Near(Color.Black, vert.GetPixel(0, 0));
		Near(Color.White, vert.GetPixel(0, 49));
		Assert.Equal(new Size(50, 1), horz.Size);
		Near(pink, horz.GetPixel(0, 0));
		Near(Color.White, horz.GetPixel(49, 0));
		Near(Color.White, btnHorzBg2(pink).GetPixel(0, 0));
		// In a 10-pixel strip with green named, the last pixel is expected at 127 in green only,
		// with red and blue left at 100.
		Assert.Equal(Color.FromArgb(100, 127, 100), horzJB(Color.FromArgb(100, 100, 100), 10, 3, "green").GetPixel(9, 0));
		Assert.Equal(Color.FromArgb(127, 127, 127), vertJB(Color.FromArgb(100, 100, 100)).GetPixel(0, 9));
	}

	[Fact]
	public void ScrollbarHatchAlternatesItsTwoColours()
	{
		Bitmap hatch = scrollbarBackground(4, 4, Color.Red, Color.Blue);
		// Horizontal neighbours differ while diagonal ones match, which makes a checkerboard;
		// which colour comes first is not checked.
		Assert.NotEqual(hatch.GetPixel(0, 0), hatch.GetPixel(1, 0));
		Assert.Equal(hatch.GetPixel(0, 0), hatch.GetPixel(1, 1));
		Assert.Contains(hatch.GetPixel(0, 0).ToArgb(), new[] { Color.Red.ToArgb(), Color.Blue.ToArgb() });
		Assert.Contains(hatch.GetPixel(1, 0).ToArgb(), new[] { Color.Red.ToArgb(), Color.Blue.ToArgb() });
	}

	[Fact]
	public void FlipsTurnDrawnBitmapsAndResizeNeitherScalesNorKeepsTheOldSize()
	{
		Bitmap bmp = vertGradient(Color.Black, Color.White, 50);
		FlipV(ref bmp);
		Near(Color.White, bmp.GetPixel(0, 0));
		Flip90(ref bmp);
		Assert.Equal(new Size(50, 1), bmp.Size);
		Near(Color.Black, bmp.GetPixel(0, 0));
		FlipH(ref bmp);
		Near(Color.White, bmp.GetPixel(0, 0));
		resizeBMP(ref bmp, 60, 2);
		Assert.Equal(new Size(60, 2), bmp.Size);
		Near(Color.White, bmp.GetPixel(0, 0));
		Assert.Equal(0, bmp.GetPixel(55, 0).A);
		Assert.Equal(0, bmp.GetPixel(0, 1).A);
	}

	[Fact]
	public void DrawBMPHorzStretchesTheStripOverEveryRow()
	{
		Bitmap canvas = new Bitmap(30, 30);
		Graphics g = Graphics.FromImage(canvas);
		Bitmap strip = horzGradient(Color.Black, Color.White, 50);
		drawBMPHorz(ref g, new Rectangle(5, 5, 20, 20), strip);
		Near(Color.Black, canvas.GetPixel(5, 24));
		Near(Color.White, canvas.GetPixel(24, 5));
		Assert.Equal(0, canvas.GetPixel(5, 25).A);
	}
}
