/*
 * Paints the panel as a horizontal gradient with its Text drawn at the left, vertically centred on
 * one line, and can show a second, temporary note right after the title. SetNotificationText
 * stores the note and starts the timer. On the first Timer_Tick the note is either cleared at once
 * or, if fading was asked for, the timer switches to short ticks that lower an alpha value until
 * the note is cleared. OnPaint draws the note in the fore colour blended towards BackColor2 by
 * that alpha. Every change of state ends in Invalidate, so painting only reads the fields.
 */
using System;
using System.ComponentModel;
using System.Drawing;
using System.Drawing.Drawing2D;
using System.Windows.Forms;

namespace PRIDARIX.CyriVik.AdvancedControls
{
    /// <summary>
    /// A title bar: its text on a left-to-right gradient from BackColor to BackColor2. A short
    /// notification can stand beside the title for a while; it may hold child controls.
    /// </summary>
    public class ColorLabel : Panel
    {
        private const int NotificationGap = 20;
        /// <summary>
        /// Each fade tick subtracts 255 / 10 = 25 (integer division), so alpha goes 255, 230, … 5,
        /// -20: eleven ticks of FadeInterval, about 550 ms, before the note disappears.
        /// </summary>
        private const int FadeSteps = 10;
        private const int FadeInterval = 50;

        private Color _backColor2 = SystemColors.Control;
        private string _notificationText = string.Empty;
        private int _notificationAlpha = 255;
        private bool _fadeOut;
        /// <summary>
        /// _fadeOut records that a fade was asked for; _fading is true only while the timer runs at
        /// FadeInterval lowering the alpha.
        /// </summary>
        private bool _fading;
        private readonly Timer _timer = new Timer();

        public ColorLabel()
        {
            // The gradient and text are painted by this class without flicker; ResizeRedraw
            // repaints everything on resize, because the gradient stretches with the width.
            SetStyle(ControlStyles.UserPaint | ControlStyles.AllPaintingInWmPaint |
                     ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            _timer.Tick += Timer_Tick;
        }

        /// <summary>
        /// The colour the gradient ends with on the right.
        /// </summary>
        public Color BackColor2
        {
            get { return _backColor2; }
            set
            {
                _backColor2 = value;
                Invalidate();
            }
        }

        /// <summary>
        /// Panel hides Text from the designer and property grid; this override shows it again and
        /// persists it.
        /// </summary>
        [Browsable(true), EditorBrowsable(EditorBrowsableState.Always),
         DesignerSerializationVisibility(DesignerSerializationVisibility.Visible)]
        public override string Text
        {
            get { return base.Text; }
            set { base.Text = value; }
        }

        /// <summary>
        /// Shows the text beside the title for interval milliseconds, then removes it; fading
        /// out when disableWithAnimation is set.
        /// </summary>
        public void SetNotificationText(string notificationText, int interval, bool disableWithAnimation)
        {
            // Stopping and resetting first lets a new note replace one still shown or fading.
            _timer.Stop();
            _fading = false;
            _notificationAlpha = 255;
            _notificationText = notificationText ?? string.Empty;
            _fadeOut = disableWithAnimation;
            // A null or empty note, or an interval of zero or less, starts no timer, so a
            // non-empty note with interval 0 stays until it is replaced.
            if (_notificationText.Length > 0 && interval > 0)
            {
                _timer.Interval = interval;
                _timer.Start();
            }
            Invalidate();
        }

        private void Timer_Tick(object sender, EventArgs e)
        {
            // The first tick of a fading note switches to fade mode and lowers the alpha in the
            // same tick; without fading, that first tick clears the note.
            if (_fadeOut && !_fading)
            {
                _fading = true;
                _timer.Interval = FadeInterval;
            }

            if (_fading)
                _notificationAlpha -= 255 / FadeSteps;

            if (!_fading || _notificationAlpha <= 0)
            {
                _timer.Stop();
                _fading = false;
                _notificationText = string.Empty;
                _notificationAlpha = 255;
            }
            Invalidate();
        }

        protected override void OnPaintBackground(PaintEventArgs e)
        {
            // LinearGradientBrush cannot be built on a rectangle with zero width or height, which
            // a collapsed panel has.
            if (ClientRectangle.Width <= 0 || ClientRectangle.Height <= 0)
                return;

            using (var brush = new LinearGradientBrush(ClientRectangle, BackColor, _backColor2, LinearGradientMode.Horizontal))
                e.Graphics.FillRectangle(brush, ClientRectangle);
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            var area = new Rectangle(Padding.Left, Padding.Top,
                                     Math.Max(0, ClientSize.Width - Padding.Horizontal),
                                     Math.Max(0, ClientSize.Height - Padding.Vertical));
            const TextFormatFlags flags = TextFormatFlags.Left | TextFormatFlags.VerticalCenter |
                                          TextFormatFlags.SingleLine | TextFormatFlags.EndEllipsis;
            TextRenderer.DrawText(e.Graphics, Text, Font, area, ForeColor, flags);

            if (_notificationText.Length == 0)
                return;

            // The note starts after the title's measured width plus the gap, e.g. a 120-pixel
            // title with Padding.Left 4 puts it at x = 144; an empty title puts it at the left
            // edge.
            var titleWidth = string.IsNullOrEmpty(Text) ? 0 : TextRenderer.MeasureText(e.Graphics, Text, Font).Width + NotificationGap;
            var noteArea = new Rectangle(area.Left + titleWidth, area.Top, Math.Max(0, area.Width - titleWidth), area.Height);
            TextRenderer.DrawText(e.Graphics, _notificationText, Font, noteArea, BlendOnBackground(ForeColor, _notificationAlpha), flags);
        }

        /// <summary>
        /// The fore colour mixed towards the background by 255 - alpha, for the fading text.
        /// </summary>
        private Color BlendOnBackground(Color color, int alpha)
        {
            // Example: black fore colour, white BackColor2 and alpha 130 give (0·130 + 255·125) /
            // 255 = 125 per channel, a mid grey.
            alpha = Math.Max(0, Math.Min(255, alpha));
            var back = _backColor2;
            return Color.FromArgb((color.R * alpha + back.R * (255 - alpha)) / 255,
                                  (color.G * alpha + back.G * (255 - alpha)) / 255,
                                  (color.B * alpha + back.B * (255 - alpha)) / 255);
        }

        protected override void OnTextChanged(EventArgs e)
        {
            base.OnTextChanged(e);
            Invalidate();
        }

        protected override void OnPaddingChanged(EventArgs e)
        {
            base.OnPaddingChanged(e);
            Invalidate();
        }

        protected override void Dispose(bool disposing)
        {
            // The timer belongs to this control and is released with it.
            if (disposing)
                _timer.Dispose();
            base.Dispose(disposing);
        }
    }
}
