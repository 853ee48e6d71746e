/*
 * Draws a game's phases as one horizontal bar and maps clicks back to a phase. GetSegments lays
 * out the parts in game order and gives each a pixel span from the current client width. OnPaint
 * and OnMouseClick both call it, so the picture and the hit test always use the same layout. The
 * active part is the first segment whose kind and number match ActivePart and ActivePartNumber.
 * Every segment left of it is painted as past, and every segment right of it as future. Each
 * property setter invalidates the control, so any change is repainted.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using System.Windows.Forms;

namespace e_grep.ui.Controls.Timeline
{
    /// <summary>
    /// Bar showing the phases of a game from left to right: warm-up, pre-game, each period
    /// followed by its break, the overtimes, the shootout and the game end. Periods and overtimes
    /// share the free width by their length; the other parts have fixed widths. Parts before the
    /// active one are drawn as past; the active period is filled as far as SecondsInCurrentPart.
    /// A click on a part raises TimelineClicked with that part.
    /// </summary>
    public class Timeline : Control
    {
        /// <summary>
        /// One part of the bar with its pixel span from Left (inclusive) to Right (exclusive).
        /// Number counts from 0 within its kind. Left and Right stay 0 until the layout loop in
        /// GetSegments fills them.
        /// </summary>
        private struct Segment
        {
            public TimelineParts Part;
            public int Number;
            public int Left;
            public int Right;
            public string Label;
        }

        /// <summary>
        /// No segment is ever built with Init, so GetActiveIndex returns -1 and every part is
        /// painted as future until a real part is set.
        /// </summary>
        private TimelineParts activePart = TimelineParts.Init;
        private int activePartNumber;
        /// <summary>
        /// This value is not clamped here. OnPaint clamps the elapsed share to 0..1, so a negative
        /// value fills nothing and a value past the duration fills the whole part.
        /// </summary>
        private int secondsInCurrentPart;
        /// <summary>
        /// With these defaults the total weight is 3*1200 + 300 = 3900, so the overtime gets
        /// 300/3900 of the free width.
        /// </summary>
        private int periodCount = 3;
        private int periodDurationSeconds = 1200;
        private int overtimeCount = 1;
        private int overtimeDurationSeconds = 300;
        private bool hasShootout = true;
        /// <summary>
        /// This width also sets the break width, max(6, startEndWidth / 4): the default 40 gives 10
        /// px.
        /// </summary>
        private int startEndWidth = 40;
        private int shootoutWidth = 40;

        private Color activePastPeriodColor = Color.Red;
        private Color inactiveBreakColor = Color.Silver;
        private Color inactiveFuturePeriodColor = Color.LightGray;
        private Color inactiveLabelColor = Color.DimGray;
        private Color inactivePastPeriodColor = Color.DimGray;

        public event EventHandler<TimelineClickEventArgs> TimelineClicked;

        public Timeline()
        {
            // OnPaint draws everything itself. ResizeRedraw is needed because every segment width
            // depends on ClientSize.Width.
            SetStyle(ControlStyles.AllPaintingInWmPaint | ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw | ControlStyles.UserPaint, true);
        }

        public TimelineParts ActivePart
        {
            get { return activePart; }
            set { activePart = value; Invalidate(); }
        }

        /// <summary>
        /// Zero-based number of the active part among the parts of its kind.
        /// </summary>
        public int ActivePartNumber
        {
            get { return activePartNumber; }
            // This must equal Segment.Number, which is 0 for the warm-up, pre-game, shootout and
            // game-end parts.
            set { activePartNumber = value; Invalidate(); }
        }

        public int SecondsInCurrentPart
        {
            get { return secondsInCurrentPart; }
            set { secondsInCurrentPart = value; Invalidate(); }
        }

        public int PeriodCount
        {
            get { return periodCount; }
            // A count of 0 builds no segments of that kind; for periods, this also removes their
            // breaks.
            set { periodCount = Math.Max(0, value); Invalidate(); }
        }

        public int PeriodDurationSeconds
        {
            get { return periodDurationSeconds; }
            // A duration of 0 still gets layout weight (1 for periods, a quarter of the period
            // weight for overtime). When such a part is active, it is filled completely.
            set { periodDurationSeconds = Math.Max(0, value); Invalidate(); }
        }

        public int OvertimeCount
        {
            get { return overtimeCount; }
            set { overtimeCount = Math.Max(0, value); Invalidate(); }
        }

        public int OvertimeDurationSeconds
        {
            get { return overtimeDurationSeconds; }
            set { overtimeDurationSeconds = Math.Max(0, value); Invalidate(); }
        }

        public bool HasShootout
        {
            get { return hasShootout; }
            // Without a shootout no ShootOut segment exists, so ActivePart = ShootOut then matches
            // nothing and everything paints as future.
            set { hasShootout = value; Invalidate(); }
        }

        /// <summary>
        /// Width in pixels of the warm-up, pre-game and game-end parts.
        /// </summary>
        public int StartEndWidth
        {
            get { return startEndWidth; }
            set { startEndWidth = Math.Max(0, value); Invalidate(); }
        }

        public int ShootoutWidth
        {
            get { return shootoutWidth; }
            set { shootoutWidth = Math.Max(0, value); Invalidate(); }
        }

        /// <summary>
        /// Fill of the elapsed share of the active part.
        /// </summary>
        public Color ActivePastPeriodColor
        {
            get { return activePastPeriodColor; }
            set { activePastPeriodColor = value; Invalidate(); }
        }

        /// <summary>
        /// This colour is used only for PeriodEnd segments to the right of the active part.
        /// </summary>
        public Color InactiveBreakColor
        {
            get { return inactiveBreakColor; }
            set { inactiveBreakColor = value; Invalidate(); }
        }

        /// <summary>
        /// This colour fills future parts and the not-yet-elapsed rest of an active period or
        /// overtime.
        /// </summary>
        public Color InactiveFuturePeriodColor
        {
            get { return inactiveFuturePeriodColor; }
            set { inactiveFuturePeriodColor = value; Invalidate(); }
        }

        /// <summary>
        /// This colour applies to labels of future parts only; past and active labels are drawn in
        /// white.
        /// </summary>
        public Color InactiveLabelColor
        {
            get { return inactiveLabelColor; }
            set { inactiveLabelColor = value; Invalidate(); }
        }

        /// <summary>
        /// This colour fills every part left of the active one, whatever its kind.
        /// </summary>
        public Color InactivePastPeriodColor
        {
            get { return inactivePastPeriodColor; }
            set { inactivePastPeriodColor = value; Invalidate(); }
        }

        /// <summary>
        /// Splits the client width into the parts. The fixed parts keep their widths as long as
        /// they fit; periods and overtimes share what is left by their length in seconds.
        /// </summary>
        private List<Segment> GetSegments()
        {
            // For example, startEndWidth 8 gives 2, which is raised to the 6 px minimum.
            int breakWidth = Math.Max(6, startEndWidth / 4);

            var parts = new List<Segment>();
            var fixedWidths = new List<int>();
            var weights = new List<double>();

            // These three lists run in parallel and stay aligned by index. Each part has either a
            // fixed pixel width or a weight; none of the calls gives a part both.
            Action<TimelineParts, int, string, int, double> add = (part, number, label, fixedWidth, weight) =>
            {
                parts.Add(new Segment { Part = part, Number = number, Label = label });
                fixedWidths.Add(fixedWidth);
                weights.Add(weight);
            };

            // Weights are seconds. Example: with durations 1200 and 0, the overtime weight falls
            // back to 1200/4 = 300.
            double periodWeight = periodDurationSeconds > 0 ? periodDurationSeconds : 1;
            double overtimeWeight = overtimeDurationSeconds > 0 ? overtimeDurationSeconds : periodWeight / 4;

            // The order of these calls is both the left-to-right drawing order and the index order
            // that OnPaint compares with the active index.
            add(TimelineParts.WarmUp, 0, "WU", startEndWidth, 0);
            add(TimelineParts.PreGame, 0, "PG", startEndWidth, 0);
            for (int i = 0; i < periodCount; i++)
            {
                // The label counts from 1 while Number counts from 0.
                add(TimelineParts.Period, i, (i + 1).ToString(), 0, periodWeight);
                // Every period, including the last, is followed by an unlabelled break that
                // carries the same number.
                add(TimelineParts.PeriodEnd, i, "", breakWidth, 0);
            }
            for (int i = 0; i < overtimeCount; i++)
                add(TimelineParts.OverTime, i, overtimeCount > 1 ? "OT" + (i + 1) : "OT", 0, overtimeWeight);
            if (hasShootout)
                add(TimelineParts.ShootOut, 0, "SO", shootoutWidth, 0);
            add(TimelineParts.GameEnd, 0, "END", startEndWidth, 0);

            int width = ClientSize.Width;
            int totalFixed = 0;
            double totalWeight = 0;
            for (int i = 0; i < parts.Count; i++)
            {
                totalFixed += fixedWidths[i];
                totalWeight += weights[i];
            }

            // Too narrow for the fixed parts: everything shrinks alike.
            double fixedScale = totalFixed > width ? (double)width / totalFixed : 1.0;
            // Example at width 600 with defaults: fixed = 40+40+3*10+40+40 = 190, so free = 410.
            // Each period gets 410*1200/3900 ≈ 126.2 px and the overtime ≈ 31.5 px. Below 190 px
            // the fixed parts scale down to fill the whole width and the periods get 0 px.
            double free = Math.Max(0, width - totalFixed * fixedScale);

            double x = 0;
            for (int i = 0; i < parts.Count; i++)
            {
                // With no periods and no overtimes totalWeight is 0. The free width then stays
                // empty at the right end.
                double w = fixedWidths[i] * fixedScale + (totalWeight > 0 ? free * weights[i] / totalWeight : 0);
                var segment = parts[i];
                // Only the running total is rounded, so neighbouring segments share exact edges
                // with no gap or overlap, and rounding errors never add up.
                segment.Left = (int)Math.Round(x);
                x += w;
                segment.Right = (int)Math.Round(x);
                // Segment is a struct; without writing it back, the computed span would be lost.
                parts[i] = segment;
            }

            return parts;
        }

        /// <summary>
        /// Returns the index of the first segment matching both part and number, or -1 (for Init,
        /// or a number beyond the count), in which case nothing is past or active.
        /// </summary>
        private int GetActiveIndex(List<Segment> segments)
        {
            for (int i = 0; i < segments.Count; i++)
            {
                if (segments[i].Part == activePart && segments[i].Number == activePartNumber)
                    return i;
            }

            return -1;
        }

        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);

            var segments = GetSegments();
            int activeIndex = GetActiveIndex(segments);
            int height = ClientSize.Height;

            using (var format = new StringFormat { Alignment = StringAlignment.Center, LineAlignment = StringAlignment.Center })
            using (var separator = new Pen(BackColor))
            {
                for (int i = 0; i < segments.Count; i++)
                {
                    var segment = segments[i];
                    var bounds = new Rectangle(segment.Left, 0, segment.Right - segment.Left, height);
                    // Segments squeezed to zero width get no fill, separator or label.
                    if (bounds.Width <= 0)
                        continue;

                    Color labelColor = inactiveLabelColor;
                    if (i < activeIndex)
                    {
                        Fill(e.Graphics, inactivePastPeriodColor, bounds);
                        labelColor = Color.White;
                    }
                    else if (i == activeIndex)
                    {
                        // Only periods and overtimes have a duration; any other active part is
                        // filled completely.
                        int duration = segment.Part == TimelineParts.Period ? periodDurationSeconds
                            : segment.Part == TimelineParts.OverTime ? overtimeDurationSeconds : 0;
                        if (duration > 0)
                        {
                            // Example: 600 s of a 1200 s period gives share 0.5, so a 126 px
                            // period shows 63 px in the active colour over the future colour.
                            double share = Math.Max(0, Math.Min(1, (double)secondsInCurrentPart / duration));
                            int elapsedWidth = (int)Math.Round(bounds.Width * share);
                            // The background must be drawn first so that the elapsed strip lies on
                            // top of it.
                            Fill(e.Graphics, inactiveFuturePeriodColor, bounds);
                            Fill(e.Graphics, activePastPeriodColor, new Rectangle(bounds.Left, 0, elapsedWidth, height));
                        }
                        else
                        {
                            Fill(e.Graphics, activePastPeriodColor, bounds);
                        }
                        labelColor = Color.White;
                    }
                    else
                    {
                        Fill(e.Graphics, segment.Part == TimelineParts.PeriodEnd ? inactiveBreakColor : inactiveFuturePeriodColor, bounds);
                    }

                    // The separator uses the control's BackColor in each segment's last pixel
                    // column, so neighbouring parts look divided.
                    e.Graphics.DrawLine(separator, bounds.Right - 1, 0, bounds.Right - 1, height);

                    // Breaks have empty labels and are skipped here.
                    if (!string.IsNullOrEmpty(segment.Label))
                    {
                        using (var brush = new SolidBrush(labelColor))
                            e.Graphics.DrawString(segment.Label, Font, brush, bounds, format);
                    }
                }
            }
        }

        private static void Fill(Graphics graphics, Color color, Rectangle bounds)
        {
            using (var brush = new SolidBrush(color))
                graphics.FillRectangle(brush, bounds);
        }

        protected override void OnMouseClick(MouseEventArgs e)
        {
            base.OnMouseClick(e);

            if (e.Button != MouseButtons.Left)
                return;

            // The layout is recomputed at click time so it matches what was last painted at this
            // width. Because spans are half-open, a shared edge pixel belongs to the right-hand
            // segment, zero-width segments can never be hit, and clicks in the empty area at the
            // right raise nothing.
            foreach (var segment in GetSegments())
            {
                if (e.X >= segment.Left && e.X < segment.Right)
                {
                    // The part and number sent here are the same pair that ActivePart and
                    // ActivePartNumber take; the control does not change its active part on a
                    // click.
                    TimelineClicked?.Invoke(this, new TimelineClickEventArgs(segment.Part, segment.Number));
                    return;
                }
            }
        }
    }
}
