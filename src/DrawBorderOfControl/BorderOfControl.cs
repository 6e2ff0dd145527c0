/*
 * Draws control borders on a GDI+ Graphics: straight rectangles with a colour per side, and
 * rounded rectangles whose top/left part takes one colour and bottom/right part another, either as
 * one outline or as two outlines one pixel apart. Characters in a string choose what is drawn:
 * digits 1–4 pick the left, bottom, right and top edges, 5–8 pick the top-left, bottom-left,
 * bottom-right and top-right corners, and capital A–D pick rounded corners in the arc-based
 * methods. Corner curves come from calculateP, whose points SetXY mirrors and moves onto each
 * corner, or from Graphics.DrawArc. Two-colour outlines are drawn once per colour, each time under
 * a different clip region, and the clip is then reset or restored.
 */
using System;
using System.Linq;
using System.Drawing;
using System.Drawing.Drawing2D;
using Microsoft.VisualBasic;
using AIPGroup;
using RoundRectRegion;


namespace DrawBorderOfControl
{
	/// <summary>
	///  画指定控件的边框的类，这些边框包括 单色直角矩形边框、单色圆角矩形边框、渐变直角矩形（双线）边框、渐变圆角矩形（双线）边框。
	/// </summary>
	public partial class BorderOfControl : AIPGroup.AICodes
	{
		/// <summary>
		/// calculateP uses this to turn degrees into radians. Because it is a writable public
		/// static, changing it shifts every corner point that calculateP computes.
		/// </summary>
		public static double pi = Math.PI;

		#region draw Lines
		/// <summary>
		/// The caller owns the pen, and this overload does not dispose it.
		/// </summary>
		public static void DrawLine(Pen pen, ref Graphics Canvas, Point p1, Point p2)
		{
			Canvas.DrawLine(pen, p1, p2);
		}
		/// <summary>
		/// Creates a one-pixel pen in the given colour and disposes of it after the single line is
		/// drawn.
		/// </summary>
		public static void DrawLine(Color color, ref Graphics Canvas, Point p1, Point p2)
		{
			Pen pen = new Pen(color);
			Canvas.DrawLine(pen, p1, p2);
			pen.Dispose();
		}

		/// <summary>
		/// UBound gives the last index, so n points draw n-1 joined segments. A one-point array
		/// draws nothing, and so does an empty array, where UBound is -1.
		/// </summary>
		public static void drawPolyline(Color color, ref Graphics Canvas, Point[] p)
		{
			for (int i = 0, loopTo = Information.UBound(p, 1) - 1; i <= loopTo; i++)
				DrawLine(color, ref Canvas, p[i], p[i + 1]);
		}

		/// <summary>
		/// The bounding box is the centre minus radius with side 2*radius, so o=(10,10) and
		/// radius=4 give the box (6,6,8,8). Overflow in that arithmetic throws instead of wrapping.
		/// </summary>
		public static void drawCircle(Color color, ref Graphics Canvas, Point o, int radius)
		{
			checked
			{
				using (Pen pen = new Pen(color))
					Canvas.DrawEllipse(pen, o.X - radius, o.Y - radius, radius * 2, radius * 2);
			}
		}
		#endregion draw Line

		#region pos\round\sin\cos\Point
		/// <summary>
		/// Returns a 1-based position, or 0 when subStr is absent. Every caller uses it as a
		/// membership test (!= 0), so the order of characters and any repeats in a visibility
		/// string do not matter.
		/// </summary>
		public static int pos(string subStr, string s)
		{
			return checked(s.IndexOf(subStr) + 1);
		}
		/// <summary>
		/// 对一个数进行四舍五入操作。
		/// 先将数四舍五入成整数(比如1318.5555 变为 1319)，再将此整数转为int类型(比如将 1319变为1319)
		/// </summary>
		/// <param name="i"></param>
		/// <returns></returns>
		public static int round(double i)
		{
			// Math.Round rounds midpoints to even by default, so 2.5 becomes 2 and 3.5 becomes 4.
			// A value outside the int range throws OverflowException because of the checked cast.
			return checked((int)Math.Round(i));
		}
		/// <summary>
		/// The float parameter narrows the angle to single precision before Math.Sin.
		/// </summary>
		public static double sin(float i)
		{
			return Math.Sin(i);
		}
		public static double cos(float i)
		{
			return Math.Cos(i);
		}

		/// <summary>
		/// 组件一个Point对象
		/// </summary>
		/// <param name="x"></param>
		/// <param name="y"></param>
		/// <returns></returns>
		public static Point Point(int x, int y)
		{
			// This method shares its name with the struct. Inside the class, Point(x, y) calls it,
			// while new Point(...) builds the struct directly.
			return new Point(x, y);
		}
		#endregion

		#region drawSingle rect (1234)   pv：四条边 顺序：上左下右
		/// <summary>
		/// A is the top-left corner and C the bottom-right one. Digit 1 draws the left edge and 4
		/// the top edge in Color1, and 2 draws the bottom edge and 3 the right edge in Color2.
		/// Other characters, such as the corner digits 5–8, are ignored, and an empty string draws
		/// nothing.
		/// </summary>
		public static void draw2ColorRect(ref Graphics Canvas, Point A, Point C, Color Color1, Color Color2, string Visible = "1234")
		{
			checked
			{
				int left = A.X;
				int top = A.Y;
				int right = C.X;
				int bottom = C.Y;
				Point p1;
				Point p2;
				if (pos("1", Visible) != 0)
				{
					p1 = Point(left, top);
					p2 = Point(left, bottom);
					DrawLine(Color1, ref Canvas, p1, p2);
				}
				if (pos("4", Visible) != 0)
				{
					p1 = Point(left, top);
					p2 = Point(right, top);
					DrawLine(Color1, ref Canvas, p1, p2);
				}
				if (pos("2", Visible) != 0)
				{
					p1 = Point(left, bottom);
					p2 = Point(right, bottom);
					DrawLine(Color2, ref Canvas, p1, p2);
				}
				if (pos("3", Visible) != 0)
				{
					p1 = Point(right, bottom);
					p2 = Point(right, top);
					DrawLine(Color2, ref Canvas, p1, p2);
				}
			}
		}
		/// <summary>
		/// Same edge digits as draw2ColorRect, but each edge gets its own colour: left Color1,
		/// bottom Color2, right Color3, top Color4.
		/// </summary>
		public static void draw4ColorRect(ref Graphics Canvas, Point A, Point C, Color Color1, Color Color2, Color Color3, Color Color4, string Visible = "1234")
		{
			checked
			{
				int left = A.X;
				int top = A.Y;
				int right = C.X;
				int bottom = C.Y;
				Point p1;
				Point p2;
				if (pos("1", Visible) != 0)
				{
					p1 = Point(left, top);
					p2 = Point(left, bottom);
					DrawLine(Color1, ref Canvas, p1, p2);
				}
				if (pos("4", Visible) != 0)
				{
					p1 = Point(left, top);
					p2 = Point(right, top);
					DrawLine(Color4, ref Canvas, p1, p2);
				}
				if (pos("2", Visible) != 0)
				{
					p1 = Point(left, bottom);
					p2 = Point(right, bottom);
					DrawLine(Color2, ref Canvas, p1, p2);
				}
				if (pos("3", Visible) != 0)
				{
					p1 = Point(right, bottom);
					p2 = Point(right, top);
					DrawLine(Color3, ref Canvas, p1, p2);
				}
			}
		}

		#endregion drawSingle rect(1234)

		#region 计算用于画圆角矩形的起始点和终止点

		/// <returns>一个存放点的集合。第一个点用来计算x轴的值比较大，第二个点用来计算y轴的值比较大。</returns>
		public static Point[] calculateP(int Radius = 5, bool halfBefore = true)
		{
			// Returns one quadrant of a circle with its centre at (0,0), with y negated so that it
			// points upward on screen. The first half covers 0°–44° in 45 points and the second
			// 45°–90° in 46 points. For Radius 10, the first half runs (10,0), (10,0) … (7,-7) and
			// the second (7,-7) … (0,-10), (0,-10).
			checked
			{
				int rx;
				int ry;
				int px = -1;
				Point[] p;
				int i;
				int py = -1;
				if (halfBefore)
				{
					p = new Point[45]; //经过计算，45个点即可。点是从 大y值点 到  大x值点 依次画直线得出的。
					// The first half starts exactly at 0°, so index 0 always lies on the x axis at
					// distance Radius.
					p[0] = Point(Radius, 0); //明确起点是“自变量y = halfRadius 函数值x=Radius” 的坐标点！

					for (i = 1; i <= 44; i++)
					{
						// Each angle i is in whole degrees, converted to radians and rounded to a
						// pixel. Any point that fails the check below keeps the default (0,0) in
						// its slot.
						rx = round(Radius * cos((float)(i * (pi / 180d))));
						ry = round(Radius * sin((float)(i * (pi / 180d))));
						if (rx <= Radius & ry <= Radius)
						{
							px = rx;
							py = (ry) * -1;
							p[i] = Point(px, py);
						}
					}
				}
				else
				{
					// Slots 0–44 hold 45°–89°, and slot 45 is then fixed at 90°. Its last point
					// therefore always lies straight above the centre.
					p = new Point[46];

					for (i = 45; i <= 89; i++)
					{
						rx = round(Radius * cos((float)(i * (pi / 180d))));
						ry = round(Radius * sin((float)(i * (pi / 180d))));
						if (rx <= Radius & ry <= Radius)
						{
							px = rx;
							py = (ry) * -1;
							p[i - 45] = Point(px, py);
						}
					}
					p[45] = Point(0, (Radius) * -1); //明确终点是“自变量x = halfRadius 函数值y=Radius” 的坐标点！
				}
				return p;
			}
		}
		#endregion

		#region SetXY
		/// <param name="P"></param>
		/// <param name="x">修改横坐标的数据</param>
		/// <param name="y">修改纵坐标的数据</param>
		/// <param name="O">该O点是所求坐标点的相对坐标点的原点坐标。也就是说，是基于此函数自行设计的坐标系。坐标轴的方向是设计成与传统的数学坐标系一样。即右为x正轴，上为y正轴。</param>
		/// <returns></returns>
		public static Point[] SetXY(Point[] P, int x, int y, Point O, string xy = "x")
		{
			// Upper-casing lets "x" and "X" select the same axis.
			xy = xy.ToUpper();
			int arrLeg = Information.UBound(P, 1);
			checked
			{
				// Builds a new array of the same length and leaves the input untouched. Each point
				// has its selected coordinates multiplied by x or y and is then moved by O.
				// DrawRCSingle passes -1, so "X" mirrors horizontally, "Y" vertically, "XY" both
				// ways and "" neither.
				Point[] p = new Point[arrLeg + 1];
				for (int i = 0; i <= arrLeg; i++)
				{
					Point pp = P[i];
					int rx = pp.X;
					int ry = pp.Y;
					if (pos("X", xy) != 0)
						rx = x * rx;
					if (pos("Y", xy) != 0)
						ry = y * ry;
					p[i] = Point(rx + O.X, ry + O.Y);
				}

				return p;
			}
		}
		#endregion SetXY

		#region DrawRCSingle 1234
		/// <param name="P1">矩形中的左上角点</param>
		/// <param name="P2">矩形中的右下角点</param>
		public static void DrawRCSingle(ref Graphics Canvas, Point P1, Point P2, int Radius, Color Color1, Color Color2, string visible = "12345678")
		{
			// A negative radius is treated as 0, and a zero radius falls back to the
			// square-cornered draw2ColorRect with the same visibility string.
			if (Radius < 0)
				Radius = 0;
			if (Radius == 0)
			{
				draw2ColorRect(ref Canvas, P1, P2, Color1, Color2, visible);
				return;
			}

			// Only the exact string "1234" takes this shortcut. A reordered string such as "4321"
			// goes through the corner code below, which draws square corners when no corner digits
			// are present.
			if (visible == "1234")
			{
				draw2ColorRect(ref Canvas, P1, P2, Color1, Color2, visible);
				return;
			}

			checked
			{
				//P1即pointA，P2即pointB
				Point pA1 = Point(P1.X + Radius, P1.Y + Radius); //取矩形的左上角点。
				Point p1;
				Point p2;
				Point pB1 = Point(P2.X - Radius, P2.Y - Radius); //取矩形的右下角点
				Point p3 = Point(pA1.X, pB1.Y);
				Point p4;
				Point pB2 = Point(pB1.X, pA1.Y);
				Point p5;
				Point p6;
				Point p7;
				Point p8;

				Point[] t1;
				// The two quadrant halves are computed once here and reused, mirrored, for all
				// four corners.
				Point[] p = calculateP(Radius);
				Point[] Q1;

				Point[] pHalf = calculateP(Radius, false);

				//左上
				if (pos("5", visible) != 0)
				{
					// Mirroring x puts the quadrant on the upper-left of pA1. t1[0] lands at
					// (P1.X, P1.Y+Radius), which is the end of the left edge. The last point of Q1
					// lands at (P1.X+Radius, P1.Y), which is the start of the top edge.
					t1 = SetXY(p, -1, -1, pA1, "X");
					Q1 = SetXY(pHalf, -1, -1, pA1, "X");
					p1 = t1[0];
					p2 = Q1.Last();

					using (Pen pen = new Pen(Color1)) Canvas.DrawLines(pen, t1);
					using (Pen pen = new Pen(Color1)) Canvas.DrawLines(pen, Q1);
				}
				else
				{
					// The square corner gives p1 and p2 the same values as the arc branch, so the
					// edge code below works for either branch.
					p1 = Point(P1.X, P1.Y + Radius);
					p2 = Point(P1.X + Radius, P1.Y);
					DrawLine(Color1, ref Canvas, P1, p1);
					DrawLine(Color1, ref Canvas, P1, p2);
				}

				//左下
				if (pos("6", visible) != 0)
				{
					// p3 is still the bottom-left arc centre here. The bottom-right block below
					// reuses p3 for the right edge's end, so this corner must be handled first.
					// This corner's half next to the left edge uses Color1 and its half next to
					// the bottom uses Color2.
					t1 = SetXY(p, -1, -1, p3, "XY");
					Q1 = SetXY(pHalf, -1, -1, p3, "XY");
					p4 = t1[0];
					p5 = Q1.Last();

					using (Pen pen = new Pen(Color1)) Canvas.DrawLines(pen, t1);
					using (Pen pen = new Pen(Color2)) Canvas.DrawLines(pen, Q1);
				}
				else
				{
					Point temp = Point(P1.X, P2.Y);
					p4 = Point(temp.X, temp.Y - Radius);
					p5 = Point(temp.X + Radius, temp.Y);
					DrawLine(Color1, ref Canvas, temp, p4);
					DrawLine(Color2, ref Canvas, temp, p5);
				}

				//右下
				if (pos("7", visible) != 0)
				{
					// Mirroring y puts the quadrant below pB1. t1[0] becomes (P2.X, P2.Y-Radius),
					// the lower end of the right edge, and the last point of Q1 becomes
					// (P2.X-Radius, P2.Y), the right end of the bottom edge.
					t1 = SetXY(p, -1, -1, pB1, "Y");
					Q1 = SetXY(pHalf, -1, -1, pB1, "Y");
					p3 = t1[0];
					p6 = Q1.Last();

					using (Pen pen = new Pen(Color2)) Canvas.DrawLines(pen, t1);
					using (Pen pen = new Pen(Color2)) Canvas.DrawLines(pen, Q1);
				}
				else
				{
					p3 = Point(P2.X, P2.Y - Radius);
					p6 = Point(P2.X - Radius, P2.Y);
					DrawLine(Color2, ref Canvas, P2, p3);
					DrawLine(Color2, ref Canvas, P2, p6);
				}

				//右上
				if (pos("8", visible) != 0)
				{
					// No mirroring here: the quadrant sits above and to the right of pB2. The half
					// next to the right edge uses Color2 and the half next to the top uses Color1.
					t1 = SetXY(p, -1, -1, pB2, "");
					Q1 = SetXY(pHalf, -1, -1, pB2, "");
					p7 = t1[0];
					p8 = Q1.Last();

					using (Pen pen = new Pen(Color2)) Canvas.DrawLines(pen, t1);
					using (Pen pen = new Pen(Color1)) Canvas.DrawLines(pen, Q1);
				}
				else
				{
					Point temp = Point(P2.X, P1.Y);
					p7 = Point(temp.X, temp.Y + Radius);
					p8 = Point(temp.X - Radius, temp.Y);
					DrawLine(Color2, ref Canvas, temp, p7);
					DrawLine(Color1, ref Canvas, temp, p8);
				}


				// The edges join the corner endpoints: left p1→p4, top p8→p2, bottom p5→p6 and
				// right p3→p7. Each edge also draws an extra one-pixel segment back from one of
				// its ends.
				if (pos("1", visible) != 0)
				{

					DrawLine(Color1, ref Canvas, p1, p4);
					DrawLine(Color1, ref Canvas, p4, Point(p4.X, p4.Y - 1));
				}

				if (pos("4", visible) != 0)
				{
					DrawLine(Color1, ref Canvas, p8, p2);
					DrawLine(Color1, ref Canvas, p2, Point(p2.X + 1, p2.Y));
				}

				if (pos("2", visible) != 0)
				{
					DrawLine(Color2, ref Canvas, p5, p6);
					DrawLine(Color2, ref Canvas, p6, Point(p6.X - 1, p6.Y));
				}

				if (pos("3", visible) != 0)
				{
					DrawLine(Color2, ref Canvas, p3, p7);
					DrawLine(Color2, ref Canvas, p7, Point(p7.X, p7.Y + 1));
				}
			}
		}
		#endregion

		#region DrawRCDouble  1234
		public static void DrawRCDouble(ref Graphics Canvas, Point P1, Point P2, int Radius, Color Color1, Color Color2, Color Color3, Color Color4, string visible = "12345678")
		{
			// The inner outline is inset by one pixel on every side, with its radius reduced by
			// one. For Radius 1, the inner call gets 0 and draws a square-cornered rectangle.
			DrawRCSingle(ref Canvas, P1, P2, Radius, Color1, Color2, visible);
			checked
			{
				DrawRCSingle(ref Canvas, Point(P1.X + 1, P1.Y + 1), Point(P2.X - 1, P2.Y - 1), Radius - 1, Color3, Color4, visible);
			}
		}
		#endregion DrawRCDouble 1234

		#region DrawExactRoundRect 5678
		public static void DrawExactSingleRoundRect(ref Graphics Canvas, Point P1, Point P2, int radius, Color Color1, Color Color2, string visible = "5678")
		{
			// Negative radii become 0, and 0 draws a plain two-colour rectangle using the same
			// visibility string.
			if (radius < 0)
				radius = 0;
			if (radius == 0)
			{
				draw2ColorRect(ref Canvas, P1, P2, Color1, Color2, visible);
				return;
			}

			Point[] points = pointFToPoint(circleCornerShape.arrayListToPoints(circleCornerShape.TheRCPoints(P1, P2, radius, visible)));
			// The whole outline is drawn first in Color1. The Color2 pass below then overdraws
			// only the part under the clip.
			using (Pen pen = new Pen(Color1)) Canvas.DrawPolygon(pen, points);

			// The triangle has its corners at bottom-left, bottom-right and top-right, so its long
			// side is the diagonal from the bottom-left to the top-right corner. Its bottom-right
			// vertex sits one pixel past P2 diagonally, which widens the triangle at that corner.
			Point[] polygon = new[] { Point(P1.X, P2.Y), checked(Point(P2.X + 1, P2.Y + 1)), Point(P2.X, P1.Y) };
			GraphicsPath graphicsPath = new GraphicsPath();
			graphicsPath.AddPolygon(polygon);

			Canvas.SetClip(graphicsPath);
			using (Pen pen = new Pen(Color2)) Canvas.DrawPolygon(pen, points);
			// ResetClip leaves the Graphics with no clip at all, not with the clip it had before
			// this call.
			Canvas.ResetClip();
			graphicsPath.Dispose();
		}

		public static void DrawExactDoubleRoundRect(ref Graphics Canvas, Point P1, Point P2, int radius, Color Color1, Color Color2, Color Color3, Color Color4, string visible = "5678")
		{
			DrawExactSingleRoundRect(ref Canvas, P1, P2, radius, Color1, Color2, visible);
			// The inner outline is inset by one pixel with radius-1, so radius 1 makes the inner
			// outline square-cornered.
			DrawExactSingleRoundRect(ref Canvas, new Point(P1.X + 1, P1.Y + 1), new Point(P2.X - 1, P2.Y - 1), checked(radius - 1), Color3, Color4, visible);
		}
		#endregion DrawExactRoundRect

		#region 去掉边缘锯齿（5678）
		#region 圆角矩形边缘的单色、双色
		#region 圆角矩形边缘的单色 DrawControlSingleRoundBorder
		/// <summary>
		/// 绘制指定控件的圆角矩形边框（单色）
		/// </summary>
		/// <param name="rct">指定控件的ClientRectangle</param>
		/// <param name="radius">控件的角度，度数取值范围为[0,]，(根据rectangle自动计算的半径(比如为40)/2 ) + 1.0f。  </param>
		/// <param name="Color1">绘制外边框的颜色</param>
		/// <param name="Color2">绘制内边框的颜色</param>
		/// <param name="showWhich">
		/// 通过指定ABCD的字符及顺序来决定绘制 圆角矩形的某个或某些角度 边框。<br></br>
		/// a表示设置为矩形，bcd皆为如此。<br></br>
		/// A表示设置为弧形，BCD皆如此。
		/// 比如设置为“B”则表示绘制控件的左下角为弧形状的边框。<br></br>
		/// 设置为“ACD”表示绘制控件的左上、右下、右上角的弧形边框。desgin时可以在程序运行前设置"ABCD"
		/// </param>
		public static void DrawControlSingleRoundBorder(ref Graphics Canvas, Rectangle rct, int radius, Color Color1, Color Color2, string showWhich = "ABCD")
		{
			// Appending "1234" asks for all four straight edges. The combined string is then
			// passed by ref to circleCornerShape.ABCD5678, and the result is used as the
			// visibility string.
			string visible = showWhich + "1234"; //表面上 去掉两端的锯齿
			circleCornerShape.ABCD5678(ref visible);


			// Radii up to 18 use the polygon path and 19 or more use the calculateP path. Right
			// and Bottom equal X+Width and Y+Height, so a (0,0,100,50) rectangle is outlined from
			// (0,0) to (100,50).
			if (radius < 19)
			{
				DrawExactSingleRoundRect(ref Canvas, new Point(rct.Left, rct.Top), new Point(rct.Right, rct.Bottom), radius, Color1, Color2, visible);
			}
			else
			{
				DrawRCSingle(ref Canvas, new Point(rct.Left, rct.Top), new Point(rct.Right, rct.Bottom), radius, Color1, Color2, visible);
			}
		}
		#endregion 圆角矩形边缘的单色 DrawControlSingleRoundBorder

		#region 圆角矩形边缘的双色
		/// <summary>
		/// 绘制指定控件的圆角矩形边框（双色）
		/// </summary>
		/// <param name="rct">指定控件的ClientRectangle</param>
		/// <param name="radius">控件的角度，度数取值范围为[0,]，(根据rectangle自动计算的半径(比如为40)/2 ) + 1.0f。  </param>
		/// <param name="Color1">绘制 外上边/外左边 边框的颜色</param>
		/// <param name="Color2">绘制 外下边/外右边 边框的颜色</param>
		/// <param name="Color3">绘制 内上边/内左边 边框的颜色</param>
		/// <param name="Color4">绘制 内下边/内右边 边框的颜色</param>
		/// <param name="showWhich">
		/// 通过指定ABCD的字符及顺序来决定绘制 圆角矩形的某个或某些角度 边框。<br></br>
		/// a表示设置为矩形，bcd皆为如此。<br></br>
		/// A表示设置为弧形，BCD皆如此。
		/// 比如设置为“B”则表示绘制控件的左下角为弧形状的边框。<br></br>
		/// 设置为“ACD”表示绘制控件的左上、右下、右上角的弧形边框。desgin时可以在程序运行前设置"ABCD"
		/// </param>
		public static void DrawControlDoubleRoundBorder(ref Graphics Canvas, Rectangle rct, int radius, Color Color1, Color Color2, Color Color3, Color Color4, string showWhich = "ABCD")
		{
			string visible = showWhich + "1234"; //表面上 去掉两端的锯齿
			circleCornerShape.ABCD5678(ref visible);


			// Same radius split as the single-colour version: below 19 the polygon path draws both
			// outlines, otherwise DrawRCDouble does.
			if (radius < 19)
			{
				DrawExactDoubleRoundRect(ref Canvas, new Point(rct.Left, rct.Top), new Point(rct.Right, rct.Bottom), radius, Color1, Color2, Color3, Color4, visible);
			}
			else
			{
				DrawRCDouble(ref Canvas, new Point(rct.Left, rct.Top), new Point(rct.Right, rct.Bottom), radius, Color1, Color2, Color3, Color4, visible);
			}
		}
		#endregion 圆角矩形边缘的双色
		#endregion 圆角矩形边缘的单色、双色
		#endregion

		#region 自定义的框架函数
		#region 一种颜色的框架
		public static void draw圆角矩形(ref Graphics g, Pen pen, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			// With radius 0 this draws one rectangle and ignores showWhich.
			if (radius == 0)
			{
				g.DrawRectangle(pen, rect);
				return;
			}

			checked
			{
				//4条直线
				g.DrawLine(pen, (rect.Left + radius), rect.Top, (rect.Right - radius) + pen.Width, rect.Top);
				g.DrawLine(pen, rect.Left, (rect.Top + radius), rect.Left, (rect.Bottom - radius) + pen.Width);
				g.DrawLine(pen, (rect.Left + radius), rect.Bottom, (rect.Right - radius) + pen.Width, rect.Bottom);
				g.DrawLine(pen, rect.Right, (rect.Top + radius), rect.Right, (rect.Bottom - radius) + pen.Width);

				int dm = radius * 2; //半径值扩大两倍，才是直径的值
				// Contains is case-sensitive, so a lowercase letter, or a missing one, gives a
				// square corner.
				if (showWhich.Contains("A"))
				{
					// Each arc uses a box of side 2*radius in its corner. The angles are measured
					// clockwise from the +x axis: A sweeps 180–270 (top-left), B 90–180
					// (bottom-left), C 0–90 (bottom-right) and D 270–360 (top-right).
					g.DrawArc(pen, rect.Left, rect.Top, dm, dm, 180f, 90f);
				}
				else
				{
					g.DrawLine(pen, rect.Left, rect.Top, rect.Left + radius, rect.Top);
					g.DrawLine(pen, rect.Left, rect.Top, rect.Left, rect.Top + radius);
				}


				if (showWhich.Contains("B"))
				{
					g.DrawArc(pen, rect.Left, rect.Bottom - dm, dm, dm, 90f, 90f);
				}
				else
				{
					g.DrawLine(pen, rect.Left, rect.Bottom, rect.Left, rect.Bottom - radius);
					g.DrawLine(pen, rect.Left, rect.Bottom, rect.Left + radius, rect.Bottom);
				}

				if (showWhich.Contains("C"))
				{
					g.DrawArc(pen, rect.Right - dm, rect.Bottom - dm, dm, dm, 0f, 90f);
				}
				else
				{
					g.DrawLine(pen, rect.Right, rect.Bottom, rect.Right - radius, rect.Bottom);
					g.DrawLine(pen, rect.Right, rect.Bottom, rect.Right, rect.Bottom - radius);
				}

				if (showWhich.Contains("D"))
				{
					g.DrawArc(pen, rect.Right - dm, rect.Top, dm, dm, 270f, 90f);
				}
				else
				{
					g.DrawLine(pen, rect.Right, rect.Top, rect.Right - radius, rect.Top);
					g.DrawLine(pen, rect.Right, rect.Top, rect.Right, rect.Top + radius);
				}
			}
		}
		#endregion

		#region 2种颜色的框架	绘制圆角矩形的边框

		#region 取得限制在某个直角三角形内绘图的g
		/// <summary>
		/// 比如在PaintEvent中使用的话，rect就是该控件的Rectangle对象的各个值。
		/// 注意：rectangle对象中，Width，Height属性与它的Right、Bottom是不一样的，
		/// 用于填充某个形状的区域的话，最好使用Width、Height属性，这样才能恰好填充该矩形区域。
		/// 而用于绘制边框的话，最好使用Right、Bottom属性，这样才能保证正好进行边框绘制，不多也不少。
		/// </summary>
		/// <param name="rect">其类型:rectangle.Right/Bottom属性的类型是int，而矩形对象的属性X/Y/Width/Height都是浮点型的。此矩形指的是：A的Left、A的Top、A的Right和A的Bottom这4个值这4个点构成的矩形。</param>
		public static void 只允许画右下边区域(ref System.Drawing.Graphics g, System.Drawing.RectangleF rect, int radius, int penWidth)
		{
			// This is a vertical strip radius+1 wide at the right edge, plus a horizontal strip
			// radius+1 tall at the bottom, each stretched by penWidth. For rect (0,0,100,50),
			// radius 8 and penWidth 1, the strips are (92,0,9,51) and (0,42,101,9).
			System.Drawing.Rectangle rectPart = new Rectangle(Convert.ToInt32(rect.Right - radius), Convert.ToInt32(rect.Top), radius + 1, Convert.ToInt32(rect.Height + penWidth));
			System.Drawing.Region region = new Region(rectPart);

			rectPart = new Rectangle(Convert.ToInt32(rect.Left), Convert.ToInt32(rect.Bottom - radius), Convert.ToInt32(rect.Width + penWidth), radius + 1);
			System.Drawing.Region region2 = new Region(rectPart);

			region.Union(region2);
			// Assigning the union replaces any clip g already had, rather than intersecting with
			// it.
			g.Clip = region; // the setter keeps its own copy
			region.Dispose();
			region2.Dispose();

		}
		#endregion

		/// <summary>
		/// 上边和左边是一种颜色，下边和右边是一种颜色
		/// </summary>
		/// <param name="画上边框和左边框的笔">          该笔的宽度应该是奇数。</param>
		/// <param name="画下边框和右边框的笔">          该笔的宽度应该是偶数。</param>
		/// <param name="showWhich">
		/// 指定的方位也就是上下左右四个方位，
		/// 要求a设为直角，A设为圆角，bcd和BCD分别如此。
		/// 比如“A”则表示左上角设为圆角，而“B”表示左下角设为圆角。
		/// 假定是“ACD”则表示左上、右上和右下分为设为圆角，
		/// 假定是"abcD"则表示左上、左下和右下设为直角，右上角设为圆角。
		/// </param>
		public static void draw双色圆角矩形(ref Graphics g, Pen 画上边框和左边框的笔, Pen 画下边框和右边框的笔, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			Region clip_clone = g.Clip; //保留最开始的g的状态。The getter returns a copy.
			// The original clip is put back at the end only when a region was captured here.
			bool ClipIsNull = clip_clone == null;

			// With radius 0 no strip clip is set, so the bottom/right pen outlines the whole
			// rectangle before the second pass. The strip clip always uses width 1, whatever the
			// pens' widths are.
			if (radius > 0)
				只允许画右下边区域(ref g, rect, radius, 1);


			// Because of the strip clip, only the right and bottom bands take the bottom/right
			// pen.
			draw圆角矩形(ref g, 画下边框和右边框的笔, rect, radius, showWhich); //注意，此方法已经在RoundRect的前提下进行绘制了，而且此时RoundRect和ClientRect离得较近。


			if (radius > 0)
				g.ResetClip();


			限制在直角三角形内(ref g, rect);
			// The top/left pen draws last, under the clip from 限制在直角三角形内, so it overdraws whatever
			// that clip lets through.
			draw圆角矩形(ref g, 画上边框和左边框的笔, rect, radius, showWhich);


			if (!ClipIsNull)
			{
				g.Clip = clip_clone; //恢复传入第一个参数前g原来的样子。1.9.5
				clip_clone.Dispose();
			}
		}
		public static void draw双线圆角矩形边框(ref Graphics g, Pen pen1, Pen pen2, Pen pen3, Pen pen4, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			Region clip_clone = g.Clip; //保留最开始的g的状态。The getter returns a copy.
			bool ClipIsNull = clip_clone == null;
			// The inner rectangle is inset one pixel per side. Its radius is one less, but never
			// below 1, so radius 0 gives a square outer outline and an inner outline with 1-pixel
			// arcs.
			Rectangle innerRect = new Rectangle(rect.Left + 1, rect.Top + 1, rect.Width - 2, rect.Height - 2);
			int innerRadius = radius - 1;
			if (innerRadius < 1) innerRadius = 1;

			// pen2 and pen4 are drawn here with no clip of their own. pen1 and pen3 then overdraw
			// them under the clip from 限制在直角三角形内.
			draw圆角矩形(ref g, pen2, rect, radius, showWhich);
			draw圆角矩形(ref g, pen4, innerRect, innerRadius, showWhich);
			// When radius is above 0, ResetClip also removes any clip the caller had set before
			// the later clipped pass.
			if (radius > 0)
				g.ResetClip();
			限制在直角三角形内(ref g, rect);
			draw圆角矩形(ref g, pen1, rect, radius, showWhich);
			draw圆角矩形(ref g, pen3, innerRect, innerRadius, showWhich);

			if (!ClipIsNull)
			{
				g.Clip = clip_clone; //恢复传入第一个参数前g原来的样子。1.9.5
				clip_clone.Dispose();
			}
		}

		/// <summary>
		/// 上边和左边是一种颜色，下边和右边是一种颜色
		/// </summary>
		/// <param name="showWhich">
		/// 指定的方位也就是上下左右四个方位，
		/// 要求a设为直角，A设为圆角，bcd和BCD分别如此。
		/// 比如“A”则表示左上角设为圆角，而“B”表示左下角设为圆角。
		/// 假定是“ACD”则表示左上、右上和右下分为设为圆角，
		/// 假定是"abcD"则表示左上、左下和右下设为直角，右上角设为圆角。
		/// </param>
		public static void draw双线圆角矩形边框2(ref Graphics g,
			Pen pen1, Pen pen2, Pen pen3, Pen pen4,
			Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			draw双色圆角矩形(ref g, pen1, pen2, rect, radius, showWhich);//先绘制一个双色矩形

			int innerRadius = radius - 1;
			if (innerRadius < 1) innerRadius = 1;

			// The inner rectangle is moved in by pen1's width and shrunk by both pens' widths.
			// With pens of width 2 and 2, rect (0,0,100,40) becomes (2,2,96,36).
			Rectangle innerRect = new Rectangle(Convert.ToInt32(rect.Left + pen1.Width), Convert.ToInt32(rect.Top + pen1.Width), Convert.ToInt32(rect.Width - pen1.Width - pen2.Width), Convert.ToInt32(rect.Height - pen1.Width - pen2.Width));
			draw双色圆角矩形(ref g, pen3, pen4, innerRect, innerRadius, showWhich);

		}



		public static void draw控件边框(ref Graphics g, Pen pen1, Pen pen2, Pen pen3, Pen pen4, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{

			draw双色圆角矩形(ref g, pen1, pen2, rect, radius, showWhich);
			// Unlike the other double outlines, the inner rectangle here keeps the outer radius
			// unchanged.
			Rectangle innerRect = new Rectangle(rect.Left + 1, rect.Top + 1, rect.Width - 2, rect.Height - 2);
			draw双色圆角矩形(ref g, pen3, pen4, innerRect, radius, showWhich);

		}
		public static void drawSingleEdge(ref Graphics g, Color Color1, Color Color2, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			// Both pens are one pixel wide and are disposed of once drawing returns.
			Pen pen1 = new Pen(Color1, 1f);
			Pen pen2 = new Pen(Color2, 1f);
			draw双色圆角矩形(ref g, pen1, pen2, rect, radius, showWhich);
			pen1.Dispose();
			pen2.Dispose();
		}

		public static void drawDoubleEdge(ref Graphics g, Color Color1, Color Color2, Color Color3, Color Color4, Rectangle rect, int radius = 8, string showWhich = "ABCD")
		{
			// The outer pens are 2 pixels and the inner ones 1 pixel wide. draw控件边框 still insets
			// the inner outline by only one pixel.
			Pen pen1 = new Pen(Color1, 2f);
			Pen pen2 = new Pen(Color2, 2f);
			Pen pen3 = new Pen(Color3, 1f);
			Pen pen4 = new Pen(Color4, 1f);
			draw控件边框(ref g, pen1, pen2, pen3, pen4, rect, radius, showWhich);
			pen1.Dispose();
			pen2.Dispose();
			pen3.Dispose();
			pen4.Dispose();
		}


		#endregion
		#endregion 自定义的框架函数
	}


}
