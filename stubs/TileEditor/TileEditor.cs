// Stand-in for Ted.TileEditor.TileEditor, the tile-map control on Control_TileMap: holds the map
// and tile settings the designer sets and draws the empty map grid (Phoenix's tile-map Load and
// Save never touch it).
using System.Drawing;
using System.Windows.Forms;

namespace Ted.TileEditor
{
    public class TileEditor : ScrollableControl
    {
        int mapWidth = 10, mapHeight = 10, tileWidth = 32, tileHeight = 32, tileSpacing = 1;
        ScrollBars scrollBars;

        public TileEditor()
        {
            SetStyle(ControlStyles.OptimizedDoubleBuffer | ControlStyles.ResizeRedraw, true);
            UpdateScrollSize();
        }

        public bool AllowSelect { get; set; }
        public bool HighlightTileUnderMouse { get; set; }
        public int MapLayers { get; set; }
        public Point ViewingPoint { get; set; }

        public int MapWidth { get => mapWidth; set { mapWidth = value; UpdateScrollSize(); } }
        public int MapHeight { get => mapHeight; set { mapHeight = value; UpdateScrollSize(); } }
        public int TileWidth { get => tileWidth; set { tileWidth = value; UpdateScrollSize(); } }
        public int TileHeight { get => tileHeight; set { tileHeight = value; UpdateScrollSize(); } }
        public int TileSpacing { get => tileSpacing; set { tileSpacing = value; UpdateScrollSize(); } }

        public Size MapSize
        {
            get => new Size(mapWidth, mapHeight);
            set { mapWidth = value.Width; mapHeight = value.Height; UpdateScrollSize(); }
        }

        public Size TileSize
        {
            get => new Size(tileWidth, tileHeight);
            set { tileWidth = value.Width; tileHeight = value.Height; UpdateScrollSize(); }
        }

        public ScrollBars ScrollBars
        {
            get => scrollBars;
            set { scrollBars = value; AutoScroll = value != ScrollBars.None; }
        }

        void UpdateScrollSize()
        {
            AutoScrollMinSize = new Size(mapWidth * (tileWidth + tileSpacing), mapHeight * (tileHeight + tileSpacing));
            Invalidate();
        }

        /// <summary>
        /// Only the grid outline is drawn: one rectangle per cell, a pixel smaller than the tile,
        /// offset by AutoScrollPosition, which is zero or negative once scrolled. MapLayers,
        /// ViewingPoint, AllowSelect and HighlightTileUnderMouse never change what is shown.
        /// </summary>
        protected override void OnPaint(PaintEventArgs e)
        {
            base.OnPaint(e);
            Point origin = AutoScrollPosition;
            using (var pen = new Pen(ForeColor))
                for (int y = 0; y < mapHeight; y++)
                    for (int x = 0; x < mapWidth; x++)
                        e.Graphics.DrawRectangle(pen, origin.X + x * (tileWidth + tileSpacing), origin.Y + y * (tileHeight + tileSpacing), tileWidth - 1, tileHeight - 1);
        }
    }
}
