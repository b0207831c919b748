// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: an AutoCAD Color Index colour, built from a System.Drawing colour by
// picking the nearest palette entry.
using System;
using System.Drawing;

namespace netDxf
{
    public class AciColor
    {
        static readonly Color[] palette = BuildPalette();

        public AciColor(short index) { Index = index; }

        public AciColor(Color color) { Index = Nearest(color); }

        /// <summary>Palette index: 0 by block, 1-255 a colour.</summary>
        public short Index { get; }

        public static AciColor ByBlock => new AciColor(0);
        public static AciColor Default => new AciColor(7);

        public Color ToColor() => Index >= 1 && Index <= 255 ? palette[Index] : Color.Black;

        static short Nearest(Color c)
        {
            // Black and white both show as colour 7 (white on a dark, black on a light background).
            if (c.R == c.G && c.G == c.B && (c.R == 0 || c.R == 255)) return 7;
            short best = 1; int bestDist = int.MaxValue;
            for (short i = 1; i <= 255; i++)
            {
                Color p = palette[i];
                int d = (p.R - c.R) * (p.R - c.R) + (p.G - c.G) * (p.G - c.G) + (p.B - c.B) * (p.B - c.B);
                if (d < bestDist) { bestDist = d; best = i; }
            }
            return best;
        }

        static Color[] BuildPalette()
        {
            var p = new Color[256];
            Color[] basic = { Color.Black, Color.FromArgb(255, 0, 0), Color.FromArgb(255, 255, 0), Color.FromArgb(0, 255, 0),
                Color.FromArgb(0, 255, 255), Color.FromArgb(0, 0, 255), Color.FromArgb(255, 0, 255), Color.FromArgb(255, 255, 255),
                Color.FromArgb(128, 128, 128), Color.FromArgb(192, 192, 192) };
            Array.Copy(basic, p, basic.Length);
            // 10-249: 24 hues of 15 degrees, each in five shades, full and half saturated.
            double[] shade = { 1.0, 0.65, 0.5, 0.3, 0.15 };
            for (int i = 10; i < 250; i++)
            {
                double h = (i / 10 - 1) * 15.0, v = shade[(i % 10) / 2], s = i % 2 == 0 ? 1.0 : 0.5;
                p[i] = FromHsv(h, s, v);
            }
            int[] grey = { 51, 91, 132, 173, 214, 255 };
            for (int i = 0; i < 6; i++) p[250 + i] = Color.FromArgb(grey[i], grey[i], grey[i]);
            return p;
        }

        static Color FromHsv(double h, double s, double v)
        {
            double c = v * s, x = c * (1 - Math.Abs(h / 60 % 2 - 1)), m = v - c, r = 0, g = 0, b = 0;
            if (h < 60) { r = c; g = x; } else if (h < 120) { r = x; g = c; } else if (h < 180) { g = c; b = x; }
            else if (h < 240) { g = x; b = c; } else if (h < 300) { r = x; b = c; } else { r = c; b = x; }
            return Color.FromArgb((int)Math.Round((r + m) * 255), (int)Math.Round((g + m) * 255), (int)Math.Round((b + m) * 255));
        }
    }
}
