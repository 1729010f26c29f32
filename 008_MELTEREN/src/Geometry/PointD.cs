namespace MELTEREN.Geometry {
    /// <summary>
    /// A point with double precision coordinates
    /// </summary>
    public struct PointD {
        public PointD(double x, double y) {
            X = x;
            Y = y;
        }
        public double X { get; set; }
        public double Y { get; set; }
    }

    /// <summary>
    /// A size with double precision
    /// </summary>
    public struct SizeD {
        public SizeD(double width, double height) {
            Width = width;
            Height = height;
        }
        public double Width { get; set; }
        public double Height { get; set; }
    }

    /// <summary>
    /// A rectangle with double precision: corner (X, Y), Width and Height
    /// </summary>
    public struct RectangleD {
        public RectangleD(double x, double y, double width, double height) {
            X = x;
            Y = y;
            Width = width;
            Height = height;
        }
        public double X { get; set; }
        public double Y { get; set; }
        public double Width { get; set; }
        public double Height { get; set; }
    }
}
