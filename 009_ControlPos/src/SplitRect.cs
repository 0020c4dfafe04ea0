using System;
using System.Collections.Generic;
using System.Drawing;

namespace ControlPos
{
//split screen : passing in a starting rect, split in half by top/bottmom or left/right

    //always take the top left hand corner as where to start
    public class SplitRect
    {
        public SplitRect()
        {

        }

        public interface IRect
        {
            Rectangle rect { get; set; }
        }

        public enum SplitType
        {
            Horizontal = 1,
            Vertical
        }

        /// <summary>
        /// Items are appended to lst, which is also returned, so existing entries are kept.
        /// </summary>
        public static List<t> Split<t>(Rectangle Rect, List<t> lst, SplitType stype, float perc = 0.5f) where t : IRect,new()
        {
            Int32 p2 = Rect.X;
            Int32 p1= Rect.X;
            switch (stype)
            {
                case SplitType.Horizontal:
                    // Horizontal keeps cutting strips of width*perc (at least one pixel) until the
                    // right edge is reached; the last strip is clipped to Rect.
                    while (p1 < Rect.Right)
                    {
                        p2 = Math.Min(Rect.Right, p2 + Math.Max(1, (Int32)Math.Round(Rect.Width * perc)));

                        AddIrect(new Rectangle(p1, Rect.Y, p2 - p1, Rect.Height),lst);
                        p1 = p2;
                    }
                    break;
                case SplitType.Vertical:
                    AddIrect(new Rectangle(Rect.X, Rect.Y, Rect.Width, (Int32)Math.Round(Rect.Height * perc)),lst);
                    // The lower part starts at the rounded top height; rounding both parts
                    // separately can leave them one pixel short of or over Rect.
                    AddIrect(new Rectangle(Rect.X, Rect.Y + (Int32)Math.Round(Rect.Height * perc), Rect.Width, (Int32)Math.Round(Rect.Height * (1.0-perc))),lst);
                    break;
            }
            return lst;
        }

        static void AddIrect<t>(Rectangle Rect, List<t> lst) where t : IRect,new()
        {
            t irect = new t();
            irect.rect = Rect;
            lst.Add(irect);
        }

    }
}
