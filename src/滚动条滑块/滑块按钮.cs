/*
 * Draggable thumb that slides inside its parent's client area, either vertically or horizontally,
 * kept between the arrow-button size from the start and that size plus its own length from the
 * end. A left press records the pointer's screen coordinate and the thumb's start position. Each
 * left-button move applies the pointer change, clamps it, and raises 拖动 with the step taken and
 * 滑块被拖动 with the start and current positions. Release raises 拖动结束. 更新滑块 sets the position from
 * code with the same clamping but raises nothing.
 */
using System.Windows.Forms;

namespace 滚动条滑块 {
	public partial class 滑块按钮 : Form系统按钮样式.滚动条滑块 {
		/// <summary>
		/// Drag axis; with None, dragging, 更新滑块 and the end event all do nothing, since every
		/// branch tests only 垂直 or 水平.
		/// </summary>
		private 滑块按钮.HorzOrVert HorzOrVert拖动;

		/// <summary>
		/// Length reserved at each end of the parent for arrow buttons; 25 by default.
		/// </summary>
		private int arrowBtnSize;

		/// <summary>
		/// Pointer coordinate from the previous event, so each move applies only the change since
		/// then.
		/// </summary>
		private int lastPointer;

		private int DownPos;

		private int NowPos;

		private void 滑块按钮_MouseDown(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.垂直)
				{
					// Screen coordinates are used because e.Location is relative to this control,
					// which moves during the drag.
					this.lastPointer = Control.MousePosition.Y;
					this.DownPos = this.Top;
				}
				else
				{
					this.lastPointer = Control.MousePosition.X;
					this.DownPos = this.Left;
				}
			}
		}

		private void 滑块按钮_MouseMove(object sender, MouseEventArgs e)
		{
			if (e.Button == MouseButtons.Left)
			{
				if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.垂直)
				{
					int oldTop = this.Top;
					int y = Control.MousePosition.Y;
					int minTop = this.Top最小值();
					int maxTop = this.Top最大值();
					// Previous minus current: pointer going from 300 to 310 gives -10, and Top -
					// (-10) moves the thumb down by 10.
					int delta = checked(this.lastPointer - y);
					this.lastPointer = y;
					// A negative delta moves toward the end, so only the maximum is checked; a
					// positive delta checks only the minimum; zero leaves Top unchanged.
					if (delta < 0)
					{
						int newTop = checked(this.Top - delta);
						if (newTop > maxTop)
						{
							newTop = maxTop;
						}
						this.Top = newTop;
					}
					else
					{
						if (delta > 0)
						{
							int newTop = checked(this.Top - delta);
							if (newTop < minTop)
							{
								newTop = minTop;
							}
							this.Top = newTop;
						}
					}
					if (oldTop != this.Top)
					{
						// Reports the clamped step, with positive values meaning toward the top:
						// Top going from 100 to 110 sends -10.
						this.拖动?.Invoke(this, checked(oldTop - this.Top));
					}
					this.NowPos = this.Top;
					// Fires on every move while away from the press position, even if this move
					// changed nothing.
					if (this.NowPos != this.DownPos)
					{
						this.滑块被拖动?.Invoke(this, this.DownPos, this.NowPos);
					}
				}
				else
				{
					if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.水平)
					{
						int oldLeft = this.Left;
						int x = Control.MousePosition.X;
						int minLeft = this.Left最小值();
						int maxLeft = this.Left最大值();
						int delta = checked(this.lastPointer - x);
						this.lastPointer = x;
						if (delta < 0)
						{
							int newLeft = checked(this.Left - delta);
							if (newLeft > maxLeft)
							{
								newLeft = maxLeft;
							}
							this.Left = newLeft;
						}
						else
						{
							if (delta > 0)
							{
								int newLeft = checked(this.Left - delta);
								if (newLeft < minLeft)
								{
									newLeft = minLeft;
								}
								this.Left = newLeft;
							}
						}
						if (oldLeft != this.Left)
						{
							this.拖动?.Invoke(this, checked(oldLeft - this.Left));
						}
						this.NowPos = this.Left;
						if (this.NowPos != this.DownPos)
						{
							this.滑块被拖动?.Invoke(this, this.DownPos, this.NowPos);
						}
					}
				}
			}
		}

		private void 滑块按钮_MouseUp(object sender, MouseEventArgs e)
		{
			// Runs for any button's release, using the DownPos from the last left press.
			if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.垂直)
			{
				this.拖动结束?.Invoke(this, this.DownPos, this.Top);
			}
			else
			{
				if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.水平)
				{
					this.拖动结束?.Invoke(this, this.DownPos, this.Left);
				}
			}
		}

		public void 更新滑块(int 位置)
		{
			if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.垂直)
			{
				// With parent height 200, thumb height 115 and arrow size 25, the range is 25 to
				// 60, so 位置 80 becomes 60.
				int maxTop = this.Top最大值();
				if (位置 > maxTop)
				{
					位置 = maxTop;
				}
				else
				{
					if (位置 < this.Top最小值())
					{
						位置 = this.Top最小值();
					}
				}
				this.Top = 位置;
			}
			else
			{
				if (this.HorzOrVert拖动 == 滑块按钮.HorzOrVert.水平)
				{
					int maxLeft = this.Left最大值();
					if (位置 > maxLeft)
					{
						位置 = maxLeft;
					}
					else
					{
						if (位置 < this.Left最小值())
						{
							位置 = this.Left最小值();
						}
					}
					this.Left = 位置;
				}
			}
		}

		public int Top最大值()
		{
			// Needs Parent to be set.
			return checked(this.Parent.ClientRectangle.Height - this.arrowBtnSize - base.ClientRectangle.Height);
		}

		public int Top最小值()
		{
			return this.arrowBtnSize;
		}

		public int Left最大值()
		{
			return checked(this.Parent.ClientRectangle.Width - this.arrowBtnSize - base.ClientRectangle.Width);
		}

		public int Left最小值()
		{
			return this.arrowBtnSize;
		}

		public 滑块按钮()
		{
			base.MouseDown += this.滑块按钮_MouseDown;
			base.MouseMove += this.滑块按钮_MouseMove;
			base.MouseUp += this.滑块按钮_MouseUp;
			this.HorzOrVert拖动 = 滑块按钮.HorzOrVert.垂直;
			this.arrowBtnSize = 25;
			// Dock is reset to None after InitializeComponent so that Top and Left can be set
			// freely.
			this.InitializeComponent();
			this.Dock = DockStyle.None;
		}

		public event 滑块按钮.拖动方向ChangedEventHandler 拖动方向Changed;

		public 滑块按钮.HorzOrVert 拖动方向 {
			get {
				return this.HorzOrVert拖动;
			}
			// Raises the event even when the value is unchanged, and does not move the thumb onto
			// the new axis.
			set {
				this.HorzOrVert拖动 = value;
				this.拖动方向Changed?.Invoke(this);
			}
		}

		public event 滑块按钮.滚动条箭头尺寸ChangedEventHandler 滚动条箭头尺寸Changed;

		public int 滚动条箭头尺寸 {
			get {
				return this.arrowBtnSize;
			}
			set {
				// Does not re-clamp the current position to the new bounds.
				this.arrowBtnSize = value;
				this.滚动条箭头尺寸Changed?.Invoke(this);
			}
		}

		public event 滑块按钮.滑块被拖动EventHandler 滑块被拖动;

		public event 滑块按钮.拖动结束EventHandler 拖动结束;

		public event 滑块按钮.拖动EventHandler 拖动;

		public enum HorzOrVert {
			垂直,
			水平,
			None
		}

		public delegate void 拖动EventHandler(object sender, int 拖动距离);

		public delegate void 拖动方向ChangedEventHandler(object sender);

		public delegate void 拖动结束EventHandler(object sender, int start位置, int end位置);

		public delegate void 滑块被拖动EventHandler(object sender, int MouseDownValue, int MouseNowValue);

		public delegate void 滚动条箭头尺寸ChangedEventHandler(object sender);
	}
}
