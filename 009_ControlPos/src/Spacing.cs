/*
 * Sizes and places a group of WinForms controls on a grid that fills a rectangle. XYCount holds
 * the column and row counts and turns an item index into a position, in row-major or column-major
 * order. GetSizeFrom solves for the cell size that lets those counts plus borders fill a length
 * exactly. SpaceControlsVOrder combines the two, giving every control in the list the same size
 * and its column-major location.
 */
using System;
using System.Collections.Generic;
using System.Windows.Forms;
using System.Drawing;

namespace ControlPos
{
    public class Spacing
    {//general class for assigning sizes and position to group of Controls
        public Spacing()
        {
        }

        public class XYCount
        {//"counter" class to allow changing the x,y count without changing the complete number of elements
            public XYCount()
            {

            }

            public Int32 XCount;
            public Int32 YCount;

            /// <summary>
            /// Reading Total has a side effect: a zero or negative count is reset to 1 before the
            /// product is returned.
            /// </summary>
            public Int32 Total
            {
                get
                {
                    if (XCount <= 0) XCount = 1;
                    if (YCount <= 0) YCount = 1;

                    return XCount * YCount;
                }
            }

            /// <summary>
            /// Row-major and relative to (0, 0): index 5 with XCount 3 is column 2, row 1. With a
            /// 40 x 20 size and border 4 that gives the point (92, 28). XCount must be non-zero or
            /// the modulo throws.
            /// </summary>
            public Point GetPositionHOrder(Int32 index, Size sz, float border)
            {
                Point pt = new Point();
                Int32 i = index % XCount;
                Int32 j = (Int32)Math.Floor((double)index / XCount);

                pt.X = (Int32)Math.Round(i * (sz.Width + border) + border);
                pt.Y = (Int32)Math.Round(j * (sz.Height + border) + border);

                return pt;
            }

            public Point GetPositionHOrder(Int32 index, Size sz, float xborder, float yborder)
            {
                Point pt = new Point();
                Int32 i = index % XCount;
                Int32 j = (Int32)Math.Floor((double)index / XCount);

                pt.X = (Int32)Math.Round(i * (sz.Width + xborder) + xborder);
                pt.Y = (Int32)Math.Round(j * (sz.Height + yborder) + yborder);

                return pt;
            }

            /// <summary>
            /// Column-major and offset by rect's top-left corner: with YCount 2, index 3 is column
            /// 1, row 1. Indexes past the grid keep adding columns to the right.
            /// </summary>
            public Point GetPositionVOrder(Int32 index, Size sz, float border, Rectangle rect)
            {
                Point pt = new Point();
                Int32 i = (Int32)Math.Floor((double)index / YCount);
                Int32 j = index % YCount;

                pt.X = (Int32)Math.Round(rect.Left + i * (sz.Width + border) + border);
                pt.Y = (Int32)Math.Round(rect.Top + j * (sz.Height + border) + border);

                return pt;
            }

            public Point GetPositionVOrder(Int32 index, Size sz, float xborder, float yborder, Rectangle rect)
            {
                Point pt = new Point();
                Int32 i = (Int32)Math.Floor((double)index / YCount);
                Int32 j = index % YCount;

                pt.X = (Int32)Math.Round(rect.Left + i * (sz.Width + xborder) + xborder);
                pt.Y = (Int32)Math.Round(rect.Top + j * (sz.Height + yborder) + yborder);

                return pt;
            }

            /// <summary>
            /// Gives, per axis, how many copies of this grid cover the larger one, rounded up: 10 x
            /// 4 against 3 x 2 gives 4 x 2.
            /// </summary>
            public XYCount GetDiffMult(XYCount biggerxy)
            {
                return new XYCount()
                {
                    XCount = (Int32)Math.Ceiling((double)biggerxy.XCount / XCount),
                    YCount = (Int32)Math.Ceiling((double)biggerxy.YCount / YCount),
                };
            }

            /// <summary>
            /// Fixes one count and derives the other so the grid holds at least total cells; total
            /// 10 with ycount 3 gives XCount 4, which is 12 cells.
            /// </summary>
            public void setY(Int32 ycount, Int32 total)
            {
                YCount = ycount;
                XCount = (Int32)Math.Ceiling((double)total / ycount);
            }
            public void setX(Int32 xcount, Int32 total)
            {
                XCount = xcount;
                YCount = (Int32)Math.Ceiling((double)total / xcount);
            }
        }

        /// <summary>
        /// puts in order vertically...so top, bottom, top, etc
        /// </summary>
        /// <typeparam name="t"></typeparam>
        /// <param name="lst"></param>
        /// <param name="rect"></param>
        /// <param name="border"></param>
        public static void SpaceControlsVOrder<t>(IList<t> lst, Rectangle rect, Single border, XYCount xyc) where t : Control
        {
            // One cell size serves every control, so controls beyond the xyc grid are placed
            // outside rect.
            Size ctlsz = GetCtlsize(rect, xyc, border, border);
            Int32 i = 0;
            foreach (t ctl in lst)
            {
                ctl.Location = xyc.GetPositionVOrder(i, ctlsz, border, rect);
                ctl.Width = ctlsz.Width;
                ctl.Height = ctlsz.Height;
                i++;
            }
        }

        public static void SpaceControlsVOrder<t>(IList<t> lst, Rectangle rect, Single xborder, Single yborder, XYCount xyc) where t : Control
        {
            Size ctlsz = GetCtlsize(rect, xyc, xborder, yborder);
            Int32 i = 0;
            foreach (t ctl in lst)
            {
                ctl.Location = xyc.GetPositionVOrder(i, ctlsz, xborder, yborder, rect);
                ctl.Width = ctlsz.Width;
                ctl.Height = ctlsz.Height;
                i++;
            }
        }

        /// <summary>
        /// Each dimension is rounded on its own, so the cells plus borders can miss rect's edge by
        /// up to half a pixel per cell.
        /// </summary>
        public static Size GetCtlsize(Rectangle rect, XYCount xyc, Single xborder, Single yborder)
        {
            return new Size()
            {
                Height = (Int32)Math.Round(GetSizeFrom(rect.Height, xyc.YCount, yborder)),
                Width = (Int32)Math.Round(GetSizeFrom(rect.Width, xyc.XCount, xborder))
            };
        }


        //total = xcount * szx + xcount+1 * border...so..
        public static Single GetSizeFrom(Int32 totalhtwid, Int32 ncount, Single border)
        {
            // Example: width 100, 3 cells and border 4 give (100 - 16) / 3 = 28. The cast applies
            // only to the numerator, so the division is done in floating point.
            return (Single)(totalhtwid - (ncount + 1) * border) / ncount;
        }

    }

}
