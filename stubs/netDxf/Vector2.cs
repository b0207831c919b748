// Stand-in for the netDxf library (not served by any package registry), written from the
// program's calls: a point or direction in the drawing plane.
using System;

namespace netDxf
{
    public struct Vector2
    {
        public Vector2(double x, double y) { X = x; Y = y; }

        public double X { get; }
        public double Y { get; }

        public static Vector2 operator +(Vector2 a, Vector2 b) => new Vector2(a.X + b.X, a.Y + b.Y);
        public static Vector2 operator -(Vector2 a, Vector2 b) => new Vector2(a.X - b.X, a.Y - b.Y);
        public static Vector2 operator *(Vector2 a, double s) => new Vector2(a.X * s, a.Y * s);

        internal static Vector2 Polar(double degrees) => new Vector2(Math.Cos(degrees * Math.PI / 180), Math.Sin(degrees * Math.PI / 180));
        internal double Dot(Vector2 b) => X * b.X + Y * b.Y;
        internal double Length => Math.Sqrt(X * X + Y * Y);
        /// <summary>Direction in degrees, 0 for a zero vector.</summary>
        internal double Angle => Math.Atan2(Y, X) * 180 / Math.PI;
        /// <summary>The vector turned 90 degrees counterclockwise.</summary>
        internal Vector2 Perpendicular => new Vector2(-Y, X);
        internal Vector2 Unit => Length == 0 ? new Vector2(1, 0) : this * (1 / Length);
    }
}
