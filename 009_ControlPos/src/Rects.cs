/*
 * Lays out fixed-size items on a row-major grid inside a rectangle. LocationCreator is stateful: a
 * SetTRec overload must run first to set the counts, the step between item origins and the
 * borders. SetLocationsHZ then reads those values while moving items through
 * ILocation.SetLocation. The static SetLocationsHZ does the placement in one call and writes
 * Location instead.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Drawing;

namespace ControlPos
{
    public class Rects
    {
        public Rects()
        {

        }

        public interface ILocation
        {
            Point Location { get; set; }

            void SetLocation(Point pt);
        }

        public interface ILocationSize : ILocation
        {
            Size RectSize { get; set; }

            void SetRect(Rectangle rect);
        }

        public class LocationCreator
        {
            /// <summary>
            /// szCount holds items per row (Width) and the number of rows (Height); szPos is the
            /// step from one item's origin to the next, across and down.
            /// </summary>
            public Size szCount;
            public Size szPos;

            Rectangle _rect;
            Int32 _minborder;

            Int32 _borderx;

            public LocationCreator()
            {
                szCount = new Size();
                szPos = new Size();
            }

            /// <summary>
            /// Defines a rectangle to work within, the size of the elements within and the minimum border to leave
            /// </summary>
            /// <param name="rect"></param>
            /// <param name="sz"></param>
            /// <param name="minborder"></param>
            public void SetTRec(Rectangle rect, Size sz, Int32 minborder)
            {
                _rect = rect;
                _minborder = minborder;

                // Fits n items of size w with border b into length W as n = (W - b) / (w + b),
                // truncated; W 100, w 20 and b 5 give 95 / 25 = 3.8, so 3.
                szCount.Width = (int)((rect.Width - minborder) / (double)(sz.Width + minborder));
                szCount.Height = (int)((rect.Height - minborder) / (double)(sz.Height + minborder));

                szPos.Height = sz.Height + minborder;

                // The leftover width is shared by n + 1 gaps: continuing the example, (100 - 60) /
                // 4 = 10, so items start 10 in and step 30 apart.
                _borderx = (int)Math.Round((rect.Width - sz.Width * szCount.Width) / (double)(szCount.Width + 1));
                szPos.Width = sz.Width + _borderx;
            }

            /// <summary>
            /// Defines a rectangle to work within, the size of the elements within and the minimum border to leave
            /// </summary>
            /// <param name="rect"></param>
            /// <param name="sz"></param>
            /// <param name="minborder"></param>
            public void SetTRec(Rectangle rect, Size sz, Int32 minborder, Int32 ncount, Int32 minhtcount = 1)
            {
                _rect = rect;
                _minborder = minborder;

                // Example: height 100, item 20 and border 5 give 90 / 20 = 4 here, then (100 - 25)
                // / 20 = 3 rows, and ncount 10 needs ceil(10 / 3) = 4 columns.
                Int32 heightTot = (int)((rect.Height - minborder * 2) / (double)(sz.Height));

                szCount.Height = (int)(rect.Height - minborder * (heightTot + 1)) / sz.Height;
                szCount.Height = Math.Max(szCount.Height, minhtcount);
                szCount.Width = (int)Math.Ceiling((double)ncount / (double)szCount.Height); ;

                szPos.Height = sz.Height + minborder;

                _borderx = (int)Math.Round((rect.Width - sz.Width * szCount.Width) / (double)(szCount.Width + 1));
                szPos.Width = sz.Width + _borderx;
            }

            /// <summary>
            /// Sets the locations of the objects with a given size, Max of 1 object per Width (start left)
            /// </summary>
            /// <param name="lst"></param>
            /// <param name="sz"></param>
            public void SetLocationsHZ<t>(Dictionary<Int32, t> lst, Size sz) where t : ILocation
            {
                // Wraps to a new row after szCount.Width items; if that count is 0, col never
                // matches after its increment, so every item stays on one row.
                Int32 col = 0;
                Int32 x = _rect.X + _borderx;
                Int32 y = _rect.Y + _minborder;
                foreach (t act in lst.Values)
                {
                    col++;
                    act.SetLocation(new Point(x, y));
                    x += szPos.Width;

                    if (col == szCount.Width)
                    {
                        y += szPos.Height;
                        col = 0;
                        x = _rect.X + _borderx;
                    }
                }
            }
        }

        public static Point CentrePoint(Rectangle rect)
        {
            // Math.Round rounds halves to even by default, so Left 0 with Width 5 gives X 2, while
            // Width 7 gives 4.
            return new Point((Int32)Math.Round(rect.Left + rect.Width / 2d),
                            (Int32)Math.Round(rect.Top + rect.Height / 2d));
        }
        
        public static Rectangle ChopRightBottom(Rectangle rect, Int32 right = 1, Int32 bottom = 1)
        {
            return new Rectangle(rect.Location, new Size(rect.Width - right, rect.Height - bottom));
        }

        public static Size SetLocationsHZ<t>(Rectangle rect,  IList<t> lst, Size sz) where t : ILocation
        {
            // Column c goes at rect.X + round(c * Width / w), which spreads the columns over the
            // whole width: Width 100 with items 30 wide gives w 3 and offsets 0, 33 and 67.
            Int32 w = (Int32)(rect.Width / (double)sz.Width);
            Int32 h = (Int32)(rect.Height / (double)sz.Height);
            Int32 x = 0;
            Int32 i = 0;
            Int32 y = rect.Y;
            foreach (t act in lst)
            {
                i = (Int32)Math.Round((double)(x * rect.Width) / w + rect.X);
                act.Location = new Point(i, y);
                if (x == w - 1)
                {
                    y = (Int32)Math.Round(y + (double)rect.Height / h);
                    x = 0;
                }
                else
                {
                    x++;
                }
            }
            // Returns the right and bottom edges of the last item, in rect's coordinates; if the
            // last row was full, y has already moved down one row. An empty list gives (sz.Width,
            // rect.Y + sz.Height).
            return new Size(i + sz.Width, y + sz.Height);
        }

        /// <summary>
        /// Builds a LocationCreator set up by the three-argument SetTRec, ready for SetLocationsHZ.
        /// </summary>
        public LocationCreator GetSizeCount(Rectangle rect,  Size sz, Int32 minborder)
        {
            LocationCreator lc = new LocationCreator();
            lc.SetTRec(rect, sz, minborder);
            return lc;
        }


    }
}
