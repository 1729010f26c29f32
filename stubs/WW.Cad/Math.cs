// Stand-in for the WW.Math part of WW.Cad: points, vectors, bounds and 4x4 transforms, as 006 PribeVo's
// drawing code calls them.
using System;

namespace WW.Math
{
    public struct Vector3D
    {
        public double X, Y, Z;
        public Vector3D(double x, double y, double z) { X = x; Y = y; Z = z; }
        public double Length => System.Math.Sqrt(X * X + Y * Y + Z * Z);
        public static Vector3D operator *(Vector3D v, double d) => new Vector3D(v.X * d, v.Y * d, v.Z * d);
        public static Vector3D operator *(double d, Vector3D v) => v * d;
    }

    public struct Point3D
    {
        public double X, Y, Z;
        public Point3D(double x, double y, double z) { X = x; Y = y; Z = z; }
        public Point3D(Vector3D v) { X = v.X; Y = v.Y; Z = v.Z; }
        public static Vector3D operator -(Point3D a, Point3D b) => new Vector3D(a.X - b.X, a.Y - b.Y, a.Z - b.Z);
        public static Point3D operator +(Point3D a, Vector3D v) => new Point3D(a.X + v.X, a.Y + v.Y, a.Z + v.Z);
    }

    /// <summary>Axis-aligned box; Corner1 is the lowest corner, Corner2 the highest.</summary>
    public class Bounds3D
    {
        public bool Initialized { get; private set; }
        public Point3D Corner1 { get; private set; }
        public Point3D Corner2 { get; private set; }
        public Point3D Center => new Point3D((Corner1.X + Corner2.X) / 2, (Corner1.Y + Corner2.Y) / 2, (Corner1.Z + Corner2.Z) / 2);

        public void Update(Point3D p)
        {
            if (!Initialized) { Corner1 = p; Corner2 = p; Initialized = true; return; }
            Corner1 = new Point3D(System.Math.Min(Corner1.X, p.X), System.Math.Min(Corner1.Y, p.Y), System.Math.Min(Corner1.Z, p.Z));
            Corner2 = new Point3D(System.Math.Max(Corner2.X, p.X), System.Math.Max(Corner2.Y, p.Y), System.Math.Max(Corner2.Z, p.Z));
        }
    }

    /// <summary>Row-major 4x4 matrix acting on column vectors (p' = M p).</summary>
    public class Matrix4D
    {
        readonly double[,] m = new double[4, 4];

        public static Matrix4D Identity => Scaling(1, 1, 1);

        public static Matrix4D Scaling(double sx, double sy, double sz)
        {
            var r = new Matrix4D();
            r.m[0, 0] = sx; r.m[1, 1] = sy; r.m[2, 2] = sz; r.m[3, 3] = 1;
            return r;
        }

        public static Matrix4D Translation(double x, double y, double z)
        {
            var r = Identity;
            r.m[0, 3] = x; r.m[1, 3] = y; r.m[2, 3] = z;
            return r;
        }

        public static Matrix4D RotateZ(double radians)
        {
            var r = Identity;
            double c = System.Math.Cos(radians), s = System.Math.Sin(radians);
            r.m[0, 0] = c; r.m[0, 1] = -s; r.m[1, 0] = s; r.m[1, 1] = c;
            return r;
        }

        public static Matrix4D operator *(Matrix4D a, Matrix4D b)
        {
            var r = new Matrix4D();
            for (int i = 0; i < 4; i++)
                for (int j = 0; j < 4; j++)
                    for (int k = 0; k < 4; k++)
                        r.m[i, j] += a.m[i, k] * b.m[k, j];
            return r;
        }

        public Point3D Transform(Point3D p) => new Point3D(
            m[0, 0] * p.X + m[0, 1] * p.Y + m[0, 2] * p.Z + m[0, 3],
            m[1, 0] * p.X + m[1, 1] * p.Y + m[1, 2] * p.Z + m[1, 3],
            m[2, 0] * p.X + m[2, 1] * p.Y + m[2, 2] * p.Z + m[2, 3]);

        public Vector3D Transform(Vector3D v) => new Vector3D(
            m[0, 0] * v.X + m[0, 1] * v.Y + m[0, 2] * v.Z,
            m[1, 0] * v.X + m[1, 1] * v.Y + m[1, 2] * v.Z,
            m[2, 0] * v.X + m[2, 1] * v.Y + m[2, 2] * v.Z);
    }
}
