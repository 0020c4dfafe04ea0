/*
 * Holds an axis-aligned line segment built from a start point and a length, running along X when
 * horizontal and along Y otherwise; either end can be extended.
 */
using System.Drawing;

namespace ControlPos
{
    public class xline
    {

        public Point From;
        public Point to;


        private HV _orient;
        internal HV Orient
        {
            get { return _orient; }
        }


        public enum HV
        {
            Horizontal = 1,
            Vertical,
        }

        public xline(int x, int y, int len, HV lt)
        {
            _orient = lt;
            From.X = x;
            From.Y = y;

            if (lt == HV.Horizontal)
            {
                to.X = From.X + len;
                to.Y = From.Y;
            }
            else
            {
                to.X = From.X;
                to.Y = From.Y + len;
            }
        }
        public xline(Point pt, int len, HV lt)
        {
            _orient = lt;
            From.X = pt.X;
            From.Y = pt.Y;

            if (lt == HV.Horizontal)
            {
                to.X = From.X + len;
                to.Y = From.Y;
            }
            else
            {
                to.X = From.X;
                to.Y = From.Y + len;
            }
        }

        /// <summary>
        /// Orientation comes from the endpoints, not from Orient, so a zero-length horizontal line
        /// is treated as vertical. Example: (5, 10)-(5, 30) with Lengthen(2, 3) becomes (5, 8)-(5,
        /// 33).
        /// </summary>
        public void Lengthen(int fromlen, int tolen)
        {
            if (From.X == to.X)
            {//vertical line
                From.Y -= fromlen;
                to.Y += tolen;
            }
            else
            {
                From.X -= fromlen;
                to.X += tolen;
            }
        }

    }
}
