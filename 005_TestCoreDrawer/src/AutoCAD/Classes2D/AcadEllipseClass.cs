/*
 * Wraps a linked ellipse object and forwards each property read and write to acadLinkBase. That
 * link is set by the object constructor or by the base class's handle constructor. Point-valued
 * properties go through DrawingUtilities, so callers see System.Drawing.PointF while the linked
 * object keeps its own point form. InfoCircle is a separate value type that groups a name, an
 * index, a center and a diameter.
 */
using System.Drawing;
using TestCoreDrawer.AutoCAD.Interop;
namespace TestCoreDrawer.AutoCAD.Classes2D
{
    public struct InfoCircle
    {
        public string MilezaName { get; set; }
        public int MilezaIndex { get; set; }
        public PointF Center { get; set; }
        public double Diameter { get; set; }
    }
 public class AcadEllipseClass : AcadEntityClass
{
  public AcadEllipseClass() { }

  /// <summary>
  /// Stores an already obtained linked object directly, so no lookup by handle happens.
  /// </summary>
  public AcadEllipseClass(object acadLinkedVar)
  {
   acadLinkBase = acadLinkedVar;
  }

  /// <summary>
  /// Leaves setting up the link to the base-class handle constructor.
  /// </summary>
  public AcadEllipseClass(string handle) : base(handle) { }
  

public virtual double Area
  {
   get 
   {
    return acadLinkBase.Area;
   }
  }

/// <summary>
/// Converts the point on every get and on every set, so nothing is cached here.
/// </summary>
public virtual System.Drawing.PointF Center
  {
   get 
   {
    return DrawingUtilities.AcadPtToPoint(acadLinkBase.Center);
   }
   set
   {
    acadLinkBase.Center = DrawingUtilities.PointToAcadPt(value);
   }
  }

public virtual double EndAngle
  {
   get 
   {
    return acadLinkBase.EndAngle;
   }
   set
   {
    acadLinkBase.EndAngle = value;
   }
  }

public virtual double EndParameter
  {
   get 
   {
    return acadLinkBase.EndParameter;
   }
   set
   {
    acadLinkBase.EndParameter = value;
   }
  }

/// <summary>
/// Offers only a getter, unlike Center, and converts the linked value on each read.
/// </summary>
public virtual System.Drawing.PointF EndPoint
  {
   get 
   {
    return DrawingUtilities.AcadPtToPoint(acadLinkBase.EndPoint);
   }
  }

public System.Drawing.PointF Coordinates
  {
   get 
   {
    return DrawingUtilities.AcadPtToPoint(acadLinkBase.Coordinates);
   }
   set
   {
    acadLinkBase.Coordinates = DrawingUtilities.PointToAcadPt(value);
   }
  }

/// <summary>
/// Returns and accepts the raw linked value as object, with no PointF conversion, unlike the point
/// properties.
/// </summary>
public virtual object MajorAxis
  {
   get 
   {
    return acadLinkBase.MajorAxis;
   }
   set
   {
    acadLinkBase.MajorAxis = value;
   }
  }

public virtual double MajorRadius
  {
   get 
   {
    return acadLinkBase.MajorRadius;
   }
   set
   {
    acadLinkBase.MajorRadius = value;
   }
  }

public virtual double MinorRadius
  {
   get 
   {
    return acadLinkBase.MinorRadius;
   }
   set
   {
    acadLinkBase.MinorRadius = value;
   }
  }

public virtual double RadiusRatio
  {
   get 
   {
    return acadLinkBase.RadiusRatio;
   }
   set
   {
    acadLinkBase.RadiusRatio = value;
   }
  }

public virtual double StartAngle
  {
   get 
   {
    return acadLinkBase.StartAngle;
   }
   set
   {
    acadLinkBase.StartAngle = value;
   }
  }

public virtual double StartParameter
  {
   get 
   {
    return acadLinkBase.StartParameter;
   }
   set
   {
    acadLinkBase.StartParameter = value;
   }
  }

public virtual System.Drawing.PointF StartPoint
  {
   get 
   {
    return DrawingUtilities.AcadPtToPoint(acadLinkBase.StartPoint);
   }
  }
   
 }
}
