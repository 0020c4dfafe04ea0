using System;
using System.Collections.Generic;
using System.Drawing;

namespace ControlPos
{
    //idea of this is to split the given rectangle up by a <t> in both h and v directions as such h = 5, v=2 generates a 5 x 2 grid of <t>s
    

    

    public class RectSplit
    {
        public RectSplit()
        { }

        /// <summary>
        /// if the <t> in added into the <t>List it has to have to public ints index and rect
        /// </summary>
        /// <typeparam name="t"></typeparam>
        /// <param name="rect"></param>
        /// <param name="hcount"></param>
        /// <param name="vcount"></param>
        /// <returns></returns>
        public static List<Irect> SplitH<t>(Rectangle rect, Int32 hcount, Int32 vcount) where t : Irect, new()
        {
            List<Irect> lstrect = new List<Irect>();
            Int32 x1;
            Int32 x2;

            Int32 y1;
            Int32 y2;

            Int32 cnt = 0;

            t rct;

            for (Int32 i = 0; i <= vcount - 1; i++)
            {
                // Edges are rounded from exact fractions so neighbouring cells share an edge and
                // rounding gaps do not accumulate: width 10 over 3 gives edges 0, 3, 7, 10.
                y1 = (Int32)Math.Round(i * ((double)rect.Height / vcount));
                y2 = (Int32)Math.Round((i + 1) * ((double)rect.Height / vcount));

                // A count of zero or less yields no cells in that direction.
                for (Int32 j = 0; j <= hcount - 1; j++)
                {
                    x1 = (Int32)Math.Round(j * ((double)rect.Width / hcount));
                    x2 = (Int32)Math.Round((j + 1) * ((double)rect.Width / hcount));

                    rct = new t();
                    rct.Index = cnt;
                    rct.Rect = new Rectangle(x1, y1, x2 - x1, y2 - y1);
                    lstrect.Add(rct);
                    cnt++;
                }
            }
            return lstrect;
        }

    }

    public interface Irect
    {
        Rectangle Rect { get; set; }
        Int32 Index { get; set; }
    }
}
