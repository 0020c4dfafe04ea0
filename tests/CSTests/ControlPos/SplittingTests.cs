/*
 * Tests two rectangle splitters: RectSplit.SplitH builds a grid of cells, and SplitRect.Split
 * divides a rectangle in two by a fraction and appends both halves to a list.
 */
using System.Collections.Generic;
using System.Drawing;
using ControlPos;
using Xunit;

namespace CSTests.ControlPos
{
    public class SplittingTests
    {
        /// <summary>
        /// Cell implements both interfaces. Rect and Index serve RectSplit, and the lower-case rect
        /// serves SplitRect.
        /// </summary>
        class Cell : Irect, SplitRect.IRect
        {
            public Rectangle Rect { get; set; }
            public int Index { get; set; }
            public Rectangle rect { get; set; }
        }

        [Fact]
        public void SplitH_builds_a_grid_whose_cells_share_edges()
        {
            // Width 10 across 3 columns gives widths 3, 4, 3 (x = 0, 3, 7), and height 4 across 2
            // rows gives rows of 2. Cells are numbered row by row, so index 5 is row 1, column 2,
            // at (7, 2).
            var cells = RectSplit.SplitH<Cell>(new Rectangle(0, 0, 10, 4), 3, 2);
            Assert.Equal(6, cells.Count);
            Assert.Equal(new Rectangle(0, 0, 3, 2), cells[0].Rect);
            Assert.Equal(new Rectangle(3, 0, 4, 2), cells[1].Rect);
            Assert.Equal(new Rectangle(7, 2, 3, 2), cells[5].Rect);
            Assert.Equal(5, cells[5].Index);
        }

        [Fact]
        public void Split_vertical_appends_top_and_bottom_halves()
        {
            var lst = new List<Cell> { new Cell() };
            // A fraction of 0.25 of height 40 gives a top half of 10 at y 10 and a bottom half of
            // 30 at y 20. Both are appended after the existing cell.
            SplitRect.Split(new Rectangle(5, 10, 20, 40), lst, SplitRect.SplitType.Vertical, 0.25f);
            Assert.Equal(3, lst.Count);
            Assert.Equal(new Rectangle(5, 10, 20, 10), lst[1].rect);
            Assert.Equal(new Rectangle(5, 20, 20, 30), lst[2].rect);
        }
    }
}
