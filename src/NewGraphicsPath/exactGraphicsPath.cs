/*
 * Static helpers that approximate circles, ellipses and pie slices as polygons by stepping an
 * angle in degrees by the shared exactValue. The points are gathered into an ArrayList, converted
 * to a PointF array, then either added to a caller's GraphicsPath or wrapped in a Region. Changing
 * exactValue or exactRound affects every later caller, since both are static fields.
 */
using System;
using System.Drawing;
using System.Collections;
namespace NewGraphicsPath
{
	public class exactGraphicsPath:AIPGroup.AICodes
	{
		/// <summary>
		/// Angle step in degrees for every point generator; 0.1 gives roughly 3,600 points per full
		/// turn.
		/// </summary>
		public static float exactValue=0.1f;
		public static bool exactRound=true;
		public static float PI180=(float)(System.Math.PI/180);
	
		/// <summary>
		/// Math.Round on a decimal rounds halves to even, so 2.5 gives 2 and 3.5 gives 4; Truncate
		/// drops the fraction toward zero, so -2.7 gives -2.
		/// </summary>
		public static float roundReal(decimal i)
		{
		if(exactRound==true)
		return System.Convert.ToSingle(System.Math.Round(i));
		else
		return System.Convert.ToSingle(System.Math.Truncate(i));
		}
		
		/// <summary>
		/// An empty list yields an empty array. A null item becomes PointF.Empty, meaning (0,0).
		/// Any item that is not a boxed PointF throws on the cast.
		/// </summary>
		public static PointF[] arrayListToPoints(ArrayList arrayLst)
		{
			int cnt = (arrayLst.Count -1) ;
			PointF[] arrpt = new PointF[cnt+1];
			for(int i=0;i<=cnt;i++)
			{
			object item = arrayLst[i];
			arrpt[i]= item == null ? PointF.Empty : (PointF)item;
			}
			return arrpt;
		}
		/// <summary>
		/// Appends to the caller's list without clearing it, starting and ending at angle 0 and
		/// 360, which close the outline.
		/// </summary>
		public static void circlePoints(PointF O,float Radius,ref ArrayList returnPoints)
		{
			float i, x, y;
			for(i = 0;exactValue >= 0 ? i<=360 : i>=360;i=  i + exactValue)
			{
			x = O.X + Radius * (float) Math.Cos( i * PI180) ;
			y = O.Y + Radius * (float) Math.Sin( i * PI180  );
			returnPoints.Add(new PointF(x, y));
			}
			
		}
		/// <summary>
		/// The centre is added first, so the arc and the two radii form one closed slice. A
		/// negative exactValue walks downward, so angleEnd must then be at or below angleStart.
		/// </summary>
		public static void piePoints(PointF O,float Radius,float angleStart,float angleEnd,ref ArrayList returnPoints)
		{
				float i, x, y;
				returnPoints.Add(O);
				for(i = angleStart ;exactValue >= 0 ? i <= angleEnd : i >= angleEnd; i =  i + exactValue)
				{
					x = O.X + Radius * (float) Math.Cos( i * PI180) ;
					y = O.Y + Radius * (float) Math.Sin( i * PI180  );
					returnPoints.Add(new PointF(x, y));
				}
		}
		/// <summary>
		/// The rectangle's half-width and half-height act as separate radii, so the slice is
		/// elliptical. For (0,0,100,50) the centre is (50,25) and angle 90 maps to (50,50).
		/// </summary>
		public static void piePoints(RectangleF rect,float angleStart,float angleEnd,ref ArrayList returnPoints)
		{
				PointF O = new PointF(rect.Left + rect.Width/2, rect.Top + rect.Height/2 );
				float Radius = rect.Width / 2, height  = rect.Height/2  ; 
				float i, x, y;
				returnPoints.Add(O);
				for(i = angleStart ;exactValue >= 0 ? i <= angleEnd : i >= angleEnd; i =  i + exactValue)
				{
					
					x = O.X + Radius * (float) Math.Cos( i * PI180) ;
					y = O.Y + height * (float) Math.Sin( i * PI180  );
					returnPoints.Add(new PointF(x, y));
				}
		}
		/// <summary>
		/// Builds an exact GDI+ ellipse and intersects it with its bounding rectangle. The
		/// temporary path is disposed here, and the caller owns the returned Region.
		/// </summary>
		public static Region ellipseRegion(Rectangle rect)
		{
		
			System.Drawing.Drawing2D.GraphicsPath path1 =  new System.Drawing.Drawing2D.GraphicsPath() ;
			path1.AddEllipse(rect);
			Region reg2 = new Region( rect);
			reg2.Intersect (path1); 
			path1.Dispose();
			return reg2;
		}
		public static Region ellipseRegion(RectangleF rect)
		{
		
			System.Drawing.Drawing2D.GraphicsPath path1 =  new System.Drawing.Drawing2D.GraphicsPath() ;
			path1.AddEllipse(rect);
			Region reg2 = new Region( rect);
			reg2.Intersect (path1); 
			path1.Dispose();
			return reg2;
		}
		/// <summary>
		/// width and height are radii, not full sizes: width 10 spans X from O.X-10 to O.X+10.
		/// </summary>
		public static void ellipsePoints(PointF O,float width,float height,ref ArrayList returnPoints)
		{
			float i, x, y;
			
			
			for(i = 0;exactValue >= 0 ? i<=360 : i>=360;i=  i + exactValue)
			{
			x = O.X + width * (float) Math.Cos( i * PI180) ;
			y = O.Y + height * (float) Math.Sin( i * PI180  );
			returnPoints.Add(new PointF(x, y));
			}
			
		}
		/// <summary>
		/// Unlike ellipseRegion(Rectangle), this region is the stepped polygon, so its edge follows
		/// exactValue. The caller must dispose the result.
		/// </summary>
		public static Region circleRegion(float Ox, float Oy,float radius)
		{
			
			System.Drawing.Drawing2D.GraphicsPath path2;
			ArrayList arrPath=new ArrayList() ; 
			Region reg ;
			var _O = new System.Drawing.PointF(Ox,Oy);
			
			circlePoints(_O,radius, ref arrPath);
			 path2 = new System.Drawing.Drawing2D.GraphicsPath();
			PointF[] p = arrayListToPoints(arrPath);
			path2.AddPolygon(p);
			reg  = new Region(path2);
			path2.Dispose();
			
			return reg;
		}
		public static Region ellipseRegion(float Ox, float Oy,float width,float height)
		{
			
			System.Drawing.Drawing2D.GraphicsPath path2;
			ArrayList arrPath=new ArrayList() ; 
			Region reg ;
			var _O = new System.Drawing.PointF(Ox,Oy);
			
			ellipsePoints(_O,width,height, ref arrPath);
			path2 = new System.Drawing.Drawing2D.GraphicsPath();
			PointF[] p = arrayListToPoints(arrPath);
			path2.AddPolygon(p);
			reg  = new Region(path2);
			path2.Dispose();
			
			return reg;
		}
		public static Region pieRegion(float Ox,float Oy,float Radius ,float angleStart ,float angleEnd)
		{
			System.Drawing.Drawing2D.GraphicsPath path2;
			ArrayList arrPath=new ArrayList() ; 
			Region reg ;
			var _O = new System.Drawing.PointF(Ox,Oy);
			piePoints(_O,Radius ,angleStart,angleEnd, ref arrPath);
			path2 = new System.Drawing.Drawing2D.GraphicsPath();
			PointF[] p = arrayListToPoints(arrPath);
			path2.AddPolygon(p);
			reg  = new Region(path2);
			path2.Dispose();
			return reg;
		}
		public static Region pieRegion(RectangleF rect,float angleStart ,float angleEnd)
		{
			System.Drawing.Drawing2D.GraphicsPath path2;
			ArrayList arrPath=new ArrayList() ; 
			piePoints(rect,angleStart,angleEnd, ref arrPath);
			path2 = new System.Drawing.Drawing2D.GraphicsPath();
			PointF[] p = arrayListToPoints(arrPath);
			path2.AddPolygon(p);
			Region reg = new Region(path2);
			path2.Dispose();
			return reg;
		}
		/// <summary>
		/// Each call appends a new closed polygon figure to g. g is passed by ref but never
		/// replaced.
		/// </summary>
		public static void addCircle( ref System.Drawing.Drawing2D.GraphicsPath g,float Ox,float Oy,float radius)
		{
			
			ArrayList arrPath=new ArrayList() ; 
			
			var _O = new System.Drawing.PointF(Ox,Oy);
			
			circlePoints(_O,radius, ref arrPath);
			
			g.AddPolygon(arrayListToPoints(arrPath ));
			
		}
		public static void addEllipse( ref System.Drawing.Drawing2D.GraphicsPath g,float Ox, float Oy, float width, float height)
		{
			
			ArrayList arrPath=new ArrayList() ; 
			
			var _O = new System.Drawing.PointF(Ox,Oy);
			
			ellipsePoints(_O,width,height, ref arrPath);
			g.AddPolygon(arrayListToPoints(arrPath ));
			
		}
		/// <summary>
		/// Halves the rectangle sizes because ellipsePoints expects radii, then centres on the
		/// rectangle.
		/// </summary>
		public static void addEllipse( ref System.Drawing.Drawing2D.GraphicsPath g,System.Drawing.RectangleF rect)
		{
			
			ArrayList arrPath=new ArrayList() ; 
			var _O= new System.Drawing.PointF(rect.Left + rect.Width / 2 ,rect.Top + rect.Height/2);
			
			ellipsePoints(_O, rect.Width / 2 ,rect.Height/2, ref arrPath);
			g.AddPolygon(arrayListToPoints(arrPath ));
			
		}
		public static void addPie(ref  System.Drawing.Drawing2D.GraphicsPath g,float Ox,float Oy,float Radius ,float angleStart ,float angleEnd)
		{
			
			ArrayList arrPath=new ArrayList() ; 
			var _O = new System.Drawing.PointF (Ox,Oy);
			
			piePoints(_O,Radius, angleStart, angleEnd, ref arrPath);
			
			g.AddPolygon ( (arrayListToPoints (arrPath )));
		}
		public static void addPie(ref  System.Drawing.Drawing2D.GraphicsPath g,RectangleF rect ,float angleStart ,float angleEnd)
		{
			
			
			ArrayList arrPath  = new ArrayList() ;
			piePoints(rect ,angleStart, angleEnd, ref arrPath ); 
			g.AddPolygon(arrayListToPoints( arrPath ));
			
		}
		/// <summary>
		/// Wraps the handle from the inherited GetDC(0) in a Graphics. CreateGraphicsOfScreen makes
		/// the same call.
		/// </summary>
		public static Graphics CreateGraphicsOfDesktop()
		{
			IntPtr cHandle= GetDC(0);
			
			return Graphics.FromHdc(cHandle);
		}
		public static Graphics CreateGraphicsOfScreen()
		{
			IntPtr cHandle= GetDC(0);
			
			return Graphics.FromHdc(cHandle);
		}
		/// <summary>
		/// Wraps a window handle from the caller in a Graphics via Graphics.FromHwnd.
		/// </summary>
		public static Graphics CreateGraphicsOf(IntPtr handle)
		{
			return Graphics.FromHwnd(handle);
		}
	}
}
