/*
 * Builds small gradient, hatch and flipped bitmaps for button and scrollbar backgrounds, plus
 * colour helpers they rely on. Colours are shifted per channel through AddRGBVal, which clamps
 * each channel to 0-255 with LimitRGB and packs it with Information.RGB. The gradient strips are
 * one pixel thick, and drawBMPVert or drawBMPHorz stretch them one line at a time across a
 * rectangle. The Bg1/Bg2/Bg3 helpers all size their strips from the shared static 渐变图尺寸, so
 * changing it changes every one of them.
 */
using System;
using System.Drawing;
using Microsoft.VisualBasic;
using System.Drawing.Drawing2D;

namespace 按钮背景图函数库
{
	public class buttonGradientBackground : AIPGroup.AICodes
	{
		
		public static int 渐变图尺寸 = 50;
		
		/// <summary>
		/// Replaces the caller's reference with a flipped copy, so other references still see the
		/// unflipped image; null is left as it is.
		/// </summary>
		public static void FlipV(ref Bitmap bmp)
		{
			if( bmp != null ) {
				// Rotating 180 and then flipping X equals a plain vertical flip. Each flip works on a
				// copy: libgdiplus ignores RotateFlip on a bitmap that a Graphics has drawn on.
				bmp = (Bitmap)bmp.Clone();
				bmp.RotateFlip(RotateFlipType.Rotate180FlipX);
			}
		}
		
		public static void FlipH(ref Bitmap bmp)
		{
			if( bmp != null ) {
				bmp = (Bitmap)bmp.Clone();
				bmp.RotateFlip(RotateFlipType.RotateNoneFlipX);
			}
		}
		
		public static void Flip90(ref Bitmap bmp)
		{
			if( bmp != null ) {
				bmp = (Bitmap)bmp.Clone();
				// A 90-degree rotation swaps width and height.
				bmp.RotateFlip(RotateFlipType.Rotate90FlipNone);
			}
		}
		
		public static void resizeBMP(ref Bitmap bmp, int newWidth, int newHeight)
		{
			// Crops or pads rather than scales: the source is drawn at the top-left without
			// stretching, so a larger source loses its right and bottom edges and a smaller one
			// leaves transparent space.
			Bitmap b = new Bitmap(newWidth, newHeight);
			Graphics g = Graphics.FromImage(b);

			g.DrawImageUnscaled(bmp, 0, 0);
			g.Dispose();
			bmp = (Bitmap)b.Clone();
			b.Dispose();
		}
		
		public static string lowercase(string s)
		{
			return s.ToLower();
		}
		
		//从1开始，返回子字符串的位置
		public static int pos(string subS, string S)
		{
		
			// IndexOf gives -1 when the substring is missing, so 0 means not found; pos("green",
			// "redgreenblue") gives 3 + 1 = 4.
			return S.IndexOf(subS) + 1;
		}
		
		public static void Inc(ref int i, int addVal = 1)
		{
			// Overflow throws OverflowException instead of wrapping.
			checked
			{
				i += addVal;
			}
		}
		
		//颜色求反色
		public static Color invertColor(Color color)
		{
			checked
			{
				// (10, 200, 255) becomes (245, 55, 0).
				return RGBColor(255 - color.R, 255 - color.G, 255 - color.B);
			}
		}
	
		//限制RGB在 0-255 之间
		public static void LimitRGB(ref int I)
		{
			if( I > 255 ) {
				I = 255;
			}
			if( I < 0 ) {
				I = 0;
			}
		}
		
		public static Color AddRGBVal(Color C, int I, string ChangeRGB = "redgreenblue")
		{
			checked
			{
				int b, g, r;
                // Channels are chosen by substring match, so "Red", "redblue" and the default all
                // work; for C = (250, 100, 0), I = 10 and "red", r becomes 260, is clamped to 255,
                // and the result is (255, 100, 0).
                string s = lowercase(ChangeRGB);
				
				r = C.R ;
				g = C.G ;
				b = C.B ;

				if( pos("red", s) != 0 ) {
					Inc(ref r, I);
				}
				LimitRGB(ref r);
				if( pos("green", s) != 0 ) {
					Inc(ref g, I);
				}
				LimitRGB(ref g);
				if( pos("blue", s) != 0 ) {
					Inc(ref b, I);
				}
				LimitRGB(ref b);
					
				return ColorTranslator.FromWin32(Information.RGB(r, g, b));
			}
		}
			
		// 从win32颜色数值获取色彩
		public static Color RGBColor(int RGB)
		{
			// Win32 colour order keeps red in the low byte and blue in the third byte.
			return ColorTranslator.FromWin32(RGB);
		}
		// 从RGB分量创建颜色
		public static Color RGBColor(int R, int G, int B)
		{
			return ColorTranslator.FromWin32(Information.RGB(R, G, B));
		}
		
		public static Bitmap scrollbarBackground(int width, int height, Color bgColor, Color fgColor)
		{
			Bitmap b = new Bitmap(width, height);
			Graphics g;
			// The 50 percent hatch alternates the two colours pixel by pixel, giving a
			// checkerboard over the whole bitmap.
			HatchBrush hBrush = new HatchBrush(HatchStyle.Percent50, bgColor, fgColor);

			g = Graphics.FromImage(b);
			g.Clear(bgColor);
			g.FillRectangle(hBrush, new Rectangle(0, 0, width, height));
			g.Dispose();
			hBrush.Dispose();

			return b;
		}
		
		public static Bitmap horzJB(Color color, int num = 10, int stepValue = 3, string changeRGB = "redgreenblue")
		{
			Bitmap b;
			Color cl;
			
			b = new Bitmap(num, 1);

			for( int i = 0; i < num; i++ ) {
				// Pixel i is shifted by i * stepValue, so with num 10 and step 3 the last pixel is
				// brightened by 27 before clamping.
				cl = AddRGBVal(color, checked(i * stepValue), changeRGB);
				b.SetPixel(i, 0, cl);
			}
			
			return b;
		}
		
		public static Bitmap vertJB(Color color, int num = 10, int stepValue = 3, string changeRGB = "redgreenblue")
		{
			Bitmap b;
			Color cl;
			
			b = new Bitmap(1, num);

			for( int i = 0; i < num; i++ ) {
				cl = AddRGBVal(color, checked(i * stepValue), changeRGB);
				b.SetPixel(0, i, cl);
			}
			
			return b;
		}
		
		public static Bitmap BtnJB(Color Color, int BtnHeight = 25, int StepValue = 3)
		{
			return vertJB(Color, BtnHeight, StepValue);
		}
		

		public static Bitmap vertGradient(Color ColorStart, Color ColorEnd, int Height = 25)
		{
			Bitmap b;
			LinearGradientBrush brush;
			Graphics g;

			b = new Bitmap(1, Height);
			// From the top to the bottom edge, as LinearGradientMode.Vertical does; libgdiplus
			// scales that mode's angle to a narrow rectangle and stops half-way.
			brush = new LinearGradientBrush(new Point(0, 0), new Point(0, Height), ColorStart, ColorEnd);
			g = Graphics.FromImage(b);
			g.FillRectangle(brush, new Rectangle(0, 0, 1, Height));
			g.Dispose();
			brush.Dispose();
			return b;
		}
		
		public static Bitmap btnVertGradient(Color ColorStart, int height = 25)
		{
			// The end colour is brightened by the strip height itself, so at height 50 the grey
			// (100, 100, 100) fades to (150, 150, 150).
			Color ColorEnd = AddRGBVal(ColorStart, height);
			return vertGradient(ColorStart, ColorEnd, height);
		}
		
		public static Bitmap btnVertBg1(Color color)
		{
			return btnVertGradient(color, 渐变图尺寸);
		}
		
		public static Bitmap btnVertBg2(Color color)
		{
			Bitmap bmp;
			
			bmp= btnVertGradient(color, 渐变图尺寸);
            // Flipping puts the brighter end at the top.
            FlipV(ref bmp);	
			return bmp;
		}

		
		public static Bitmap btnVertBg3()
		{
			return btnVertGradient(RGBColor(Information.RGB(192, 0, 192)), 渐变图尺寸);
		}
		
		public static void drawBMPVert(ref Graphics g, Rectangle rct, Bitmap bmp)
		{
			checked
			{
				int h = rct.Height;
				int left = rct.Left;


				for( int i = left; i < rct.Right; i++ ) {
					// Each column gets the whole strip stretched to the rectangle's height.
					g.DrawImage(bmp, i, rct.Top, 1, h);
				}
			}
		}
		
		///////////////DrawHorz
		


		public static Bitmap horzGradient(Color ColorStart, Color ColorEnd, int Width = 25)
		{
			Bitmap b;
			// The vertical strip is reused and its pixels are copied into a single row, so both
			// directions share one gradient.
			b = vertGradient(ColorStart, ColorEnd, Width);

			Bitmap bb;
			bb = new Bitmap(Width, 1);
			
			for( int i = 0; i < Width; i++ ) {

				bb.SetPixel( i, 0, b.GetPixel(0, i)); 
				
			}
				b.Dispose();
			return bb;
		}
		
		public static Bitmap btnHorzGradient(Color ColorStart, int width = 25) {
			Color ColorEnd = AddRGBVal(ColorStart, width);
			return horzGradient(ColorStart, ColorEnd, width);
		}
		
		public static Bitmap btnHorzBg1(Color color)
		{
			return btnHorzGradient(color, 渐变图尺寸);
		}
		
		public static Bitmap btnHorzBg2(Color color)
		{
			Bitmap bmp;
			
			bmp= btnHorzGradient(color, 渐变图尺寸);
            FlipH(ref bmp);	
			return bmp;
		}

		public static Bitmap btnHorzBg3()
		{
			return btnHorzGradient(RGBColor(Information.RGB(192, 0, 192)), 渐变图尺寸);
		}
		
		public static void drawBMPHorz(ref Graphics g, Rectangle rct, Bitmap bmp)
		{
			checked
			{
				int w = rct.Width;
				int top = rct.Top;


				for( int i = top; i < rct.Bottom; i++ ) {
					// Each row gets the strip stretched to the rectangle's width.
					g.DrawImage(bmp, rct.Left, i, w, 1);
				}
			}
		}
		
	}
	
}
