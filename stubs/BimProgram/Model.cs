// Stand-in for the BIM program (Tekla.Structures.Model): the connection to the model named by BIM_PROGRAM_MODEL,
// its commit, its name and its work plane.
using System.IO;
using Tekla.Structures.Geometry3d;

namespace Tekla.Structures.Model
{
    public class Model
    {
        readonly BimStore store = BimStore.Connect();

        /// <summary>True when BIM_PROGRAM_MODEL names a model file.</summary>
        public bool GetConnectionStatus() => store != null;

        /// <summary>Writes the whole model to its file.</summary>
        public bool CommitChanges()
        {
            if (store == null) return false;
            store.Save();
            return true;
        }

        public ModelInfo GetInfo() => new ModelInfo { ModelName = store == null ? "" : Path.GetFileName(store.FilePath) };

        public WorkPlaneHandler GetWorkPlaneHandler() => new WorkPlaneHandler(store);
    }

    public class ModelInfo
    {
        public string ModelName { get; set; }
    }

    public class WorkPlaneHandler
    {
        readonly BimStore store;

        internal WorkPlaneHandler(BimStore store) { this.store = store; }

        public TransformationPlane GetCurrentTransformationPlane() => store?.Plane ?? new TransformationPlane();

        public bool SetCurrentTransformationPlane(TransformationPlane plane)
        {
            if (store == null) return false;
            store.Plane = plane;
            return true;
        }
    }

    /// <summary>A plane with its own axes: points are turned between it and the global coordinates.</summary>
    public class TransformationPlane
    {
        readonly Point origin;
        readonly Vector ex, ey, ez;

        /// <summary>The global plane.</summary>
        public TransformationPlane() : this(new CoordinateSystem()) { }

        public TransformationPlane(CoordinateSystem system)
        {
            origin = new Point(system.Origin);
            ex = new Vector(system.AxisX.X, system.AxisX.Y, system.AxisX.Z).Unit();
            double d = ex.Dot(system.AxisY);
            ey = new Vector(system.AxisY.X - d * ex.X, system.AxisY.Y - d * ex.Y, system.AxisY.Z - d * ex.Z).Unit();
            ez = ex.Cross(ey);
        }

        internal Point ToGlobal(Point p) => new Point(
            origin.X + p.X * ex.X + p.Y * ey.X + p.Z * ez.X,
            origin.Y + p.X * ex.Y + p.Y * ey.Y + p.Z * ez.Y,
            origin.Z + p.X * ex.Z + p.Y * ey.Z + p.Z * ez.Z);

        internal Point ToLocal(Point p)
        {
            var v = new Vector(p.X - origin.X, p.Y - origin.Y, p.Z - origin.Z);
            return new Point(v.Dot(ex), v.Dot(ey), v.Dot(ez));
        }
    }
}
