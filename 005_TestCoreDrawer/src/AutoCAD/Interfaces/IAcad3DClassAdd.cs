/*
 * Declares the contract for creating 3D solids. Each method returns a Classes3D.Acad3DSolidClass
 * built from a center or origin point and sizes, or from a profile.
 */
namespace TestCoreDrawer.AutoCAD.Interfaces
{
    /// <summary>
    /// AcadRegionClass is a generic type parameter here, not a concrete type. Each implementer
    /// therefore chooses what the Profile argument of the extrusion and revolve methods accepts.
    /// </summary>
    internal interface IAcad3DClassAdd<AcadRegionClass>
    {
        Classes3D.Acad3DSolidClass AddBox(object Origin, double Length, double Width, double Height);
        Classes3D.Acad3DSolidClass AddCone(object Center, double BaseRadius, double Height);
        Classes3D.Acad3DSolidClass AddCylinder(object Center, double Radius, double Height);
        Classes3D.Acad3DSolidClass AddEllipticalCone(object Center, double MajorRadius, double MinorRadius, double Height);
        Classes3D.Acad3DSolidClass AddEllipticalCylinder(object Center, double MajorRadius, double MinorRadius, double Height);
        Classes3D.Acad3DSolidClass AddExtrudedSolid(AcadRegionClass Profile, double Height, double TaperAngle);
        /// <summary>
        /// Path is typed object, so nothing at compile time limits which kind of path can be
        /// passed.
        /// </summary>
        Classes3D.Acad3DSolidClass AddExtrudedSolidAlongPath(AcadRegionClass Profile, object Path);
        Classes3D.Acad3DSolidClass AddRevolvedSolid(AcadRegionClass Profile, object AxisPoint, object AxisDir, double Angle);
        Classes3D.Acad3DSolidClass AddSphere(object Center, double Radius);
        Classes3D.Acad3DSolidClass AddTorus(object Center, double TorusRadius, double TubeRadius);
        Classes3D.Acad3DSolidClass AddWedge(object Center, double Length, double Width, double Height); 
    }
}
