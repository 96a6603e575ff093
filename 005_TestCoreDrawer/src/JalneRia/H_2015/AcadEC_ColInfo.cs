/*
 * Defines value types that carry column, pier and reinforcing-bar data for the column-table
 * blocks. Each value is filled either by a constructor or by a GenInfo or GenerateInfo helper,
 * which builds a fresh value and ignores the instance it is called on. ColsInfov1, ColsInfov2 and
 * eInfoPier keep each section size twice: as a double (BASE, DEPTH) and as its ToString text
 * (T2_BASE, T3_DEPTH). eInfoBarL also builds bar layouts, returning lists of bar positions along a
 * rectangle's edges or evenly spaced around a circle. Nothing here touches the drawing; the
 * template classes read these values and write them into blocks.
 */
using System;
using System.Collections.Generic;
using System.Drawing;
using TestCoreDrawer.AutoCAD.Structures;

namespace TestCoreDrawer.JalneRia.H_2015
{
	// Struct para pasar la información de cada bloque de una tablita
	public struct ColumnInfo
    {
        public double b1;
        public double d1;
        public string pos1;
        public string pos2;
        public string IdSection;
        public string Name;

        public ColumnInfo(double bb1, double dd1, string ppos1, string ppos2, string idid, string namama)
        {
            b1 = bb1;
            d1 = dd1;
            pos1 = ppos1;
            pos2 = ppos2;
            IdSection = idid;
            Name = namama;
        }
    }
    // Struct de props de dynamics block. EMPIEZAN CON MAYUSCULA POR QUE SON PROPIEDADES ROLLER!
    public struct ColsInfo
    {
        public string ID;
        public string Axis;
        public string Level;
        public string t3;
        public string t2;
        public string Pos1;
        public string Pos2;
        public PointF InsertPo;

        /// <summary>
        /// Stores every value as given; t2, t3 and the positions stay as text, unlike ColsInfov1,
        /// which takes the sizes as numbers.
        /// </summary>
        public ColsInfo(string _id, string _axis, string _level, string _t3, string _t2, string _pos1, string _pos2, PointF _Pint)
        {
            this.ID = _id;
            this.Axis = _axis;
            this.Level = _level;
            this.t3 = _t3;
            this.t2 = _t2;
            this.Pos1 = _pos1;
            this.Pos2 = _pos2;
            this.InsertPo = _Pint;
        }
    }

    // Struct de props de dynamics block.EMPIEZAN CON MAYUSCULA POR QUE SON PROPIEDADES ROLLER!
    public struct ColsInfov1
    {
        public PointF InsertPo;
        public string ID;
        public string STORY;
        public string LEVEL;
        public string T3_DEPTH;
        public string T2_BASE;
        public string POSITION01;
        public string POSITION02;
        public string SHAPE;
        public double BASE;
        public double DEPTH;
        public double DIAMETER;

        /// <summary>
        /// The _axis argument is stored in STORY. Each size is kept both as a number and as text:
        /// _t2 goes to BASE and T2_BASE, _t3 to DEPTH and T3_DEPTH. SHAPE defaults to RECTANGULAR
        /// and DIAMETER to zero. The text follows the current culture's number format, so 0.5 can
        /// become "0,5" under a comma-decimal culture.
        /// </summary>
        public ColsInfov1(string _id, string _axis, string _level, double _t3, double _t2, string _pos1, string _pos2, PointF _Pint)
        {
            this.ID = _id;
            this.STORY = _axis;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3.ToString();
            this.T2_BASE = _t2.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = "RECTANGULAR";
            this.InsertPo = _Pint;
            this.BASE = _t2;
            this.DEPTH = _t3;
            this.DIAMETER = Convert.ToDouble(0);
        }

        /// <summary>
        /// Same as the constructor above but without a point: InsertPo is set to the origin. The
        /// Point created here converts implicitly to PointF.
        /// </summary>
        public ColsInfov1(string _column, string _story, string _level, double _t3_depth, double _t2_base, string _pos1, string _pos2)
        {
            PointF MyPoint = new Point();
            MyPoint.X = 0;
            MyPoint.Y = 0;

            this.ID = _column;
            this.STORY = _story;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3_depth.ToString();
            this.T2_BASE = _t2_base.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = "RECTANGULAR";
            this.BASE = _t2_base;
            this.DEPTH = _t3_depth;
            this.InsertPo = MyPoint;
            this.DIAMETER = Convert.ToDouble(0);
        }
        /// <summary>
        /// Adds a shape argument. Any text is accepted, but only the exact string CIRCULAR changes
        /// how AcadEC_ColInfo writes the E and L attributes.
        /// </summary>
        public ColsInfov1(string _column, string _story, string _level, double _t3_depth, double _t2_base, string _pos1, string _pos2, string _shape)
        {
            PointF MyPoint = new Point();
            MyPoint.X = 0;
            MyPoint.Y = 0;

            this.ID = _column;
            this.STORY = _story;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3_depth.ToString();
            this.T2_BASE = _t2_base.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = _shape;
            this.BASE = _t2_base;
            this.DEPTH = _t3_depth;
            this.InsertPo = MyPoint;
            this.DIAMETER = Convert.ToDouble(0);
        }

        // Generar con frente y fondo en decimal
        public ColsInfov1 GenInfo(string id,
                                     string story,
                                     string level,
                                     double _base,
                                     double _depth,
                                     string _pos1,
                                     string _pos2,
                                     string shape,
                                     double diameter )
        {
            // GenInfo reads no field of the value it is called on. It starts from a default
            // ColsInfov1, so InsertPo stays at (0,0), and unlike the constructors it sets DIAMETER
            // from its argument. The braces below only group the assignments.
            ColsInfov1 Info = new ColsInfov1();
            {
                Info.ID = id;
                Info.STORY = story;
                Info.LEVEL = level;
                Info.T3_DEPTH = _depth.ToString();
                Info.T2_BASE = _base.ToString();
                Info.BASE = _base;
                Info.DEPTH = _depth;
                Info.POSITION01 = _pos1;
                Info.POSITION02 = _pos2;
                Info.SHAPE = shape;
                Info.DIAMETER = diameter;
            };
            return Info;
        }
    }

    // Estructura para generar la lista de barras en forma circular
    public struct eInfoBarL
    {
        public PointF Po;
        public double BAR_L;
        /// <summary>
        /// Neither bar-list generator sets XREAL or YREAL, so bars from those lists carry zero in
        /// both.
        /// </summary>
        public double XREAL;
        public double YREAL;
        public int INDEX;
        public string CODE;

        /// <summary>
        /// Places NbarsX bars left to right along the bottom edge of a 2·RadioX by 2·RadioY
        /// rectangle centred on CenterPoint, then NbarsY-1 bars up the right edge, for
        /// NbarsX+NbarsY-1 bars in all. Both counts need to be at least 2, because each spacing
        /// divides by the count minus one. Example: NbarsX=3, NbarsY=3, RadioX=10, RadioY=5, centre
        /// (0,0) gives bottom bars at (-10,-5), (0,-5), (10,-5) with indexes 1 to 3, and right-edge
        /// bars at (10,0), (10,5) with indexes 4 and 5.
        /// </summary>
        public List<eInfoBarL> GenerateRectangularBarList(int NbarsX, int NbarsY, double BarDiaCorner, double BarDiaX, double BarDiaY, double RadioX, double RadioY, PointF CenterPoint)
        {
            List<eInfoBarL> BarInfoList = new List<eInfoBarL>();
            // One struct value is reused for every bar. List.Add stores a copy of a struct, so
            // later changes do not alter bars already added.
            eInfoBarL BarInfo = new eInfoBarL();

            double wwidth = RadioX * 2;
            double hheight = RadioY * 2;
            double IncrementValueX = wwidth / (NbarsX - 1);
            double IncrementValueY = hheight / (NbarsY - 1);
            PointF MainPoint = new PointF();
            MainPoint.X = CenterPoint.X - (float)RadioX;
            MainPoint.Y = CenterPoint.Y - (float)RadioY;
            // IncrementCounter never changes, so the Y offset in the first loop is zero and every
            // bar in it lies on the bottom edge.
            int IncrementCounter = 1;
            // First the X Long bars
            for (int Count = 1; Count < NbarsX + 1; Count++)
            {
                // The first and last bars of the row are the two bottom corners.
                BarInfo.BAR_L = (Count == 1 || Count == NbarsX) ? BarDiaCorner : BarDiaX;
                BarInfo.INDEX = Count;
                BarInfo.CODE = "";
                BarInfo.Po.X = MainPoint.X + (float)(IncrementValueX * (Count-1));
                BarInfo.Po.Y = MainPoint.Y + (float)(IncrementValueY * (IncrementCounter - 1));
                BarInfoList.Add(BarInfo);
            }
            // Second the Y LOng Bars
            for (int Count = 1; Count < NbarsY; Count++)
            {
                // Only the last bar of this loop, at the top-right corner, uses BarDiaCorner. The
                // bottom-right corner was already placed by the first loop, which is why this
                // count starts at 1.
                BarInfo.BAR_L = (Count == NbarsY - 1) ? BarDiaCorner : BarDiaY;
                // Indexes continue after the bottom row, from NbarsX+1.
                BarInfo.INDEX = Count + NbarsX;
                BarInfo.CODE = "";
                BarInfo.Po.X = MainPoint.X + (float)(wwidth);
                BarInfo.Po.Y = MainPoint.Y + (float)(IncrementValueY * Count) ;
                BarInfoList.Add(BarInfo);
            }
            return BarInfoList;
        }
        /// <summary>
        /// Spaces Nbars bars evenly on a circle of radius Radio around CenterPoint, in order of
        /// increasing angle from the positive X axis, with INDEX starting at 0. Example: Nbars=4
        /// gives a 90° step, so bars sit at the centre plus (R,0), (0,R), (-R,0) and (0,-R). Nbars
        /// of zero returns an empty list because the loop does not run.
        /// </summary>
        public List<eInfoBarL> GenerateCircularBarList(int Nbars,  double BarDia, double Radio, PointF CenterPoint)
        {
            List<eInfoBarL> BarInfoList = new List<eInfoBarL>();
            eInfoBarL BarInfo = new eInfoBarL();

            double angle = 360.0 / Nbars;
            // Math.Cos and Math.Sin take radians, hence the conversion from degrees.
            double radian = angle * Math.PI / 180;

            for (int Count = 0; Count < Nbars; Count++)
            {

                BarInfo.BAR_L = BarDia;
                BarInfo.INDEX = Count;
                BarInfo.CODE = "";
                BarInfo.Po.X = CenterPoint.X + (float)(Radio * Math.Cos(radian * Count));
                BarInfo.Po.Y = CenterPoint.Y + (float)(Radio * Math.Sin(radian * Count));
                BarInfoList.Add(BarInfo);
            }
            return BarInfoList;
        }
    }

    // Struct de props de dynamics block.EMPIEZAN CON MAYUSCULA POR QUE SON PROPIEDADES ROLLER!
    public struct ColsInfov2
    {
        public PointF InsertPo;
        public string ID;
        public string STORY;
        public string LEVEL;
        public string T3_DEPTH;
        public string T2_BASE;
        public string POSITION01;
        public string POSITION02;
        public string SHAPE;
        public double BASE;
        public double DEPTH;
        public double DIAMETER;
        /// <summary>
        /// A List is a reference type, so copies of a ColsInfov2 share the same list object. Each
        /// constructor and GenInfo gives a new value its own empty list.
        /// </summary>
        public List<eInfoBarL> BAR_L_LIST;

        /// <summary>
        /// Same assignments as the matching ColsInfov1 constructor, plus a new empty bar list.
        /// </summary>
        public ColsInfov2(string _id, string _axis, string _level, double _t3, double _t2, string _pos1, string _pos2, PointF _Pint)
        {
            this.ID = _id;
            this.STORY = _axis;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3.ToString();
            this.T2_BASE = _t2.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = "RECTANGULAR";
            this.InsertPo = _Pint;
            this.BASE = _t2;
            this.DEPTH = _t3;
            this.DIAMETER = Convert.ToDouble(0);
            this.BAR_L_LIST = new List<eInfoBarL>();
        }

        public ColsInfov2(string _column, string _story, string _level, double _t3_depth, double _t2_base, string _pos1, string _pos2)
        {
            PointF MyPoint = new Point();
            MyPoint.X = 0;
            MyPoint.Y = 0;

            this.ID = _column;
            this.STORY = _story;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3_depth.ToString();
            this.T2_BASE = _t2_base.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = "RECTANGULAR";
            this.BASE = _t2_base;
            this.DEPTH = _t3_depth;
            this.InsertPo = MyPoint;
            this.DIAMETER = Convert.ToDouble(0);
            this.BAR_L_LIST = new List<eInfoBarL>();
        }
        public ColsInfov2(string _column, string _story, string _level, double _t3_depth, double _t2_base, string _pos1, string _pos2, string _shape)
        {
            PointF MyPoint = new Point();
            MyPoint.X = 0;
            MyPoint.Y = 0;

            this.ID = _column;
            this.STORY = _story;
            this.LEVEL = _level;
            this.T3_DEPTH = _t3_depth.ToString();
            this.T2_BASE = _t2_base.ToString();
            this.POSITION01 = _pos1;
            this.POSITION02 = _pos2;
            this.SHAPE = _shape;
            this.BASE = _t2_base;
            this.DEPTH = _t3_depth;
            this.InsertPo = MyPoint;
            this.DIAMETER = Convert.ToDouble(0);
            this.BAR_L_LIST = new List<eInfoBarL>();
        }

        // Generar con frente y fondo en decimal
        public ColsInfov2 GenInfo(string id,
                                     string story,
                                     string level,
                                     double _base,
                                     double _depth,
                                     string _pos1,
                                     string _pos2,
                                     string shape,
                                     double diameter
               )
        {
            // As in ColsInfov1.GenInfo, the value it is called on is ignored and InsertPo stays at
            // (0,0).
            ColsInfov2 Info = new ColsInfov2();
            {
                Info.ID = id;
                Info.STORY = story;
                Info.LEVEL = level;
                Info.T3_DEPTH = _depth.ToString();
                Info.T2_BASE = _base.ToString();
                Info.BASE = _base;
                Info.DEPTH = _depth;
                Info.POSITION01 = _pos1;
                Info.POSITION02 = _pos2;
                Info.SHAPE = shape;
                Info.DIAMETER = diameter;
                Info.BAR_L_LIST = new List<eInfoBarL>();
            };
            return Info;
        }
    }

    // Struct para pasar la información de cada bloque
    public struct eInfoPier
    {
        public PointF InsertPo;
        public string ID;
        public string STORY;
        public string LEVEL;
        public string T3_DEPTH;
        public string T2_BASE;
        public string POSITION01;
        public string POSITION02;
        public double BASE;
        public double DEPTH;
        public List<eInfoBarL> BAR_L_LIST;
        // EMPIEZAN CON MAYUSCULA POR QUE SON PROPIEDADES ROLLER!
        public eInfoPier GenerateInfo(string id, string story, string level, double _base, double _depth, string _pos1, string _pos2)
        {
            // Builds a new pier value without reading the instance it is called on. InsertPo is
            // set to the origin and the bar list starts empty; _base goes to BASE and T2_BASE,
            // _depth to DEPTH and T3_DEPTH.
            return new eInfoPier {
                ID = id,
                STORY = story,
                LEVEL = level,
                T3_DEPTH = _depth.ToString(),
                T2_BASE = _base.ToString(),
                BASE = _base,
                DEPTH = _depth,
                POSITION01 = _pos1,
                POSITION02 = _pos2,
                BAR_L_LIST = new List<eInfoBarL>(),
                InsertPo = new PointF { X = 0, Y = 0 }
            };
        }
    }
}
