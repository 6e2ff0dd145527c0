using System.Drawing;
using System.Drawing.Drawing2D;

namespace DrawBorderOfControl
{
	public partial class BorderOfControl
	{
		/// <summary>
		/// Turns the PointF outline of circleCornerShape into the Point[] that DrawPolygon takes.
		/// </summary>
		public static Point[] pointFToPoint(PointF[] points)
		{
			Point[] result = new Point[points.Length];
			for (int i = 0; i < points.Length; i++)
				result[i] = System.Drawing.Point.Round(points[i]);
			return result;
		}

		/// <summary>
		/// The partner of 只允许画右下边区域: clips g to the top-left right triangle of rect, whose
		/// long side runs from the bottom-left to the top-right corner. The triangle reaches one
		/// width and height past the top and left edges, so no pen width there is cut. This
		/// replaces any existing clip on g.
		/// </summary>
		public static void 限制在直角三角形内(ref Graphics g, Rectangle rect)
		{
			Point[] triangle = new[] {
				Point(rect.Left - rect.Width, rect.Bottom + rect.Height),
				Point(rect.Left - rect.Width, rect.Top - rect.Height),
				Point(rect.Right + rect.Width, rect.Top - rect.Height) };
			GraphicsPath path = new GraphicsPath();
			path.AddPolygon(triangle);
			g.SetClip(path, CombineMode.Replace);
			path.Dispose();
		}
	}
}
