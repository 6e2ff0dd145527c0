/*
 * Drags the thumb by moving the screen cursor, then reads its Location and the events it logged in
 * order. The 300 x 200 panel bounds it: vertically Top runs from 25 to 200 - 25 - 115 = 60, and
 * horizontally Left runs from 25 to 300 - 25 - 18 = 257.
 */
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;
using Xunit;
using 滚动条滑块;

/// <summary>
/// 滑块按钮 as its constructor builds it (18 x 115, vertical, arrows 25) on a 30 x 200 track, so
/// its Top stays between 25 and 60.
/// </summary>
public class ThumbTests
{
	readonly 滑块按钮 thumb = new 滑块按钮();
	readonly List<string> log = new List<string>();

	public ThumbTests()
	{
		new Panel { Size = new Size(300, 200) }.Controls.Add(thumb);
		thumb.Location = new Point(0, 25);
		thumb.拖动 += (s, distance) => log.Add("拖动 " + distance);
		thumb.滑块被拖动 += (s, down, now) => log.Add("滑块被拖动 " + down + " " + now);
		thumb.拖动结束 += (s, start, end) => log.Add("拖动结束 " + start + " " + end);
	}

	[Fact]
	public void DraggingMovesItAlongItsAxisAndReports()
	{
		Ui.Drag(thumb, new Point(200, 100), new Point(230, 120));
		Assert.Equal(new Point(0, 45), thumb.Location);
		// The distance event reports old Top minus new Top, 25 - 45 = -20, while the other two
		// events report the old and new Top.
		Assert.Equal(new[] { "拖动 -20", "滑块被拖动 25 45", "拖动结束 25 45" }, log);
	}

	[Fact]
	public void DragIsClampedBetweenTheArrowsAndReportsTheClampedDistance()
	{
		Ui.Drag(thumb, new Point(200, 100), new Point(200, 300));
		Ui.Drag(thumb, new Point(200, 300), new Point(200, 10));
		// Clamping shows this: the reports are 25 - 60 = -35 and 60 - 25 = 35, not the pointer's
		// travel of 200 and 290 pixels.
		Assert.Equal("拖动 -35|拖动 35", string.Join("|", log.FindAll(line => line.StartsWith("拖动 "))));
		thumb.拖动方向 = 滑块按钮.HorzOrVert.水平;
		Ui.Drag(thumb, new Point(100, 100), new Point(600, 100));
		Assert.Equal(new Point(257, 25), thumb.Location);
	}

	[Fact]
	public void 更新滑块ClampsToItsAxis()
	{
		thumb.更新滑块(500);
		Assert.Equal(60, thumb.Top);
		thumb.更新滑块(-5);
		Assert.Equal(25, thumb.Top);
		thumb.拖动方向 = 滑块按钮.HorzOrVert.水平;
		thumb.更新滑块(1000);
		Assert.Equal(new Point(257, 25), thumb.Location);
		thumb.更新滑块(0);
		Assert.Equal(25, thumb.Left);
		thumb.拖动方向 = 滑块按钮.HorzOrVert.None;
		thumb.更新滑块(100);
		Ui.Drag(thumb, new Point(100, 100), new Point(150, 150));
		Assert.Equal(new Point(25, 25), thumb.Location);
		Assert.Empty(log);
	}
}
