// Stand-in for the analysis program's bridge API objects: the advanced superstructure of a bridge
// object (stiffener tables, super cuts, spans, segments, girder plates) and its eight children.
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class BridgeAdvancedSuper : HostObject, cBridgeAdvancedSuper
    {
        public BridgeAdvancedSuper(BridgeModel m) : base(m) { }
        public cBASConcBox BASConcBox => Child<BASConcBox>();
        public cBASConcBox2 BASConcBox2 => Child<BASConcBox2>();
        public cBASPrecastComp BASPrecastComp => Child<BASPrecastComp>();
        public cBASConcSlab BASConcSlab => Child<BASConcSlab>();
        public cBASConcSolid BASConcSolid => Child<BASConcSolid>();
        public cBASConcTBeam BASConcTBeam => Child<BASConcTBeam>();
        public cBASSteelIComp BASSteelIComp => Child<BASSteelIComp>();
        public cBASSteelUComp BASSteelUComp => Child<BASSteelUComp>();

        BridgeModel.BridgeObject B(string name) => M.BridgeObjects.TryGetValue(name, out var b) ? b : null;
        BridgeModel.SuperCut Cut(string name, int index)
        {
            var b = B(name);
            return b != null && index >= 0 && index < b.Cuts.Count ? b.Cuts[index] : null;
        }
        static T[] Copy<T>(T[] a, int n) => (a ?? new T[0]).Take(n).ToArray();

        public int SetStiffDefMethodTbl(string Name, int NumberItems, int[] BridgeGirderIndex, int[] PanelIndex, string[] Method, int[] NumberSets)
        {
            var b = B(Name);
            if (b == null) return 1;
            b.DefGirder = Copy(BridgeGirderIndex, NumberItems); b.DefPanel = Copy(PanelIndex, NumberItems);
            b.DefMethod = Copy(Method, NumberItems); b.DefSets = Copy(NumberSets, NumberItems);
            return 0;
        }
        public int GetStiffDefMethodTbl(string Name, ref int NumberItems, ref int[] BridgeGirderIndex, ref int[] PanelIndex, ref string[] Method, ref int[] NumberSets, ref double[] PanelLength, ref int[] BridgePanelNumber)
        {
            var b = B(Name);
            if (b == null) return 1;
            NumberItems = b.DefGirder?.Length ?? 0;
            BridgeGirderIndex = Copy(b.DefGirder, NumberItems); PanelIndex = Copy(b.DefPanel, NumberItems);
            Method = Copy(b.DefMethod, NumberItems); NumberSets = Copy(b.DefSets, NumberItems);
            // Panel lengths come only from the PanelLength entries that tests fill, with 0 for any
            // girder and panel pair not found there, whereas the analysis program works them out
            // from the bridge's geometry.
            PanelLength = Lengths(b, BridgeGirderIndex, PanelIndex);
            var panel = PanelIndex;
            BridgePanelNumber = BridgeGirderIndex.Select((g, i) => b.BridgePanelNumber.TryGetValue((g, panel[i]), out var v) ? v : 0).ToArray();
            return 0;
        }
        public int SetStiffUniformTbl(string Name, int NumberItems, int[] BridgeGirderIndex, int[] PanelIndex, int[] NumberStiffeners)
        {
            var b = B(Name);
            if (b == null) return 1;
            b.UniGirder = Copy(BridgeGirderIndex, NumberItems); b.UniPanel = Copy(PanelIndex, NumberItems);
            b.UniStiffeners = Copy(NumberStiffeners, NumberItems);
            return 0;
        }
        public int GetStiffUniformTbl(string Name, ref int NumberItems, ref int[] BridgeGirderIndex, ref int[] PanelIndex, ref int[] NumberStiffeners, ref double[] PanelLength)
        {
            var b = B(Name);
            if (b == null) return 1;
            NumberItems = b.UniGirder?.Length ?? 0;
            BridgeGirderIndex = Copy(b.UniGirder, NumberItems); PanelIndex = Copy(b.UniPanel, NumberItems);
            NumberStiffeners = Copy(b.UniStiffeners, NumberItems);
            PanelLength = Lengths(b, BridgeGirderIndex, PanelIndex);
            return 0;
        }
        public int SetStiffCustomTbl(string Name, int NumberItems, int[] BridgeGirderIndex, int[] PanelIndex, int[] StiffenerIndex, double[] Spacing, int[] NumberSpaces)
        {
            var b = B(Name);
            if (b == null) return 1;
            b.CusGirder = Copy(BridgeGirderIndex, NumberItems); b.CusPanel = Copy(PanelIndex, NumberItems);
            b.CusStiffener = Copy(StiffenerIndex, NumberItems); b.CusSpacing = Copy(Spacing, NumberItems);
            b.CusSpaces = Copy(NumberSpaces, NumberItems);
            return 0;
        }
        public int GetStiffCustomTbl(string Name, ref int NumberItems, ref int[] BridgeGirderIndex, ref int[] PanelIndex, ref int[] StiffenerIndex, ref double[] Spacing, ref int[] NumberSpaces, ref double[] PanelLength)
        {
            var b = B(Name);
            if (b == null) return 1;
            NumberItems = b.CusGirder?.Length ?? 0;
            BridgeGirderIndex = Copy(b.CusGirder, NumberItems); PanelIndex = Copy(b.CusPanel, NumberItems);
            StiffenerIndex = Copy(b.CusStiffener, NumberItems); Spacing = Copy(b.CusSpacing, NumberItems);
            NumberSpaces = Copy(b.CusSpaces, NumberItems);
            PanelLength = Lengths(b, BridgeGirderIndex, PanelIndex);
            return 0;
        }
        static double[] Lengths(BridgeModel.BridgeObject b, int[] girder, int[] panel) =>
            girder.Select((g, i) => b.PanelLength.TryGetValue((g, panel[i]), out var v) ? v : 0).ToArray();

        public int CountSuperCut(string Name, ref int Count)
        {
            var b = B(Name);
            if (b == null) return 1;
            Count = b.Cuts.Count;
            return 0;
        }
        public int GetSuperCutLocation(string Name, int CutIndex, ref int Location, ref double Station, ref double XRefPt, ref double YRefPt, ref double Skew, ref double Grade, ref double SuperElev)
        {
            var c = Cut(Name, CutIndex);
            if (c == null) return 1;
            Location = c.Location; Station = c.Station; XRefPt = c.XRefPt; YRefPt = c.YRefPt;
            Skew = c.Skew; Grade = c.Grade; SuperElev = c.SuperElev;
            return 0;
        }
        public int GetSuperCutSectionProperties(string Name, int CutIndex, ref string MatPropBase, ref double XCG, ref double YCG, ref double Angle, ref double T3, ref double T2, ref double Area, ref double As2, ref double As3, ref double Torsion, ref double I22, ref double I33, ref double I23, ref double S22Pos, ref double S22Neg, ref double S33Pos, ref double S33Neg, ref double Z22, ref double Z33, ref double XPna, ref double YPna)
        {
            var c = Cut(Name, CutIndex);
            if (c == null) return 1;
            var p = c.Properties;
            MatPropBase = c.MatPropBase;
            XCG = p[0]; YCG = p[1]; Angle = p[2]; T3 = p[3]; T2 = p[4]; Area = p[5]; As2 = p[6]; As3 = p[7]; Torsion = p[8];
            I22 = p[9]; I33 = p[10]; I23 = p[11]; S22Pos = p[12]; S22Neg = p[13]; S33Pos = p[14]; S33Neg = p[15];
            Z22 = p[16]; Z33 = p[17]; XPna = p[18]; YPna = p[19];
            return 0;
        }
        /// <summary>
        /// This Quick form runs the full lookup and throws away the torsion constant, the plastic
        /// moduli and the neutral-axis point it fills, whereas the analysis program's quick form
        /// leaves those properties out so that it does less work.
        /// </summary>
        public int GetSuperCutSectionPropertiesQuick(string Name, int CutIndex, ref string MatPropBase, ref double XCG, ref double YCG, ref double Angle, ref double T3, ref double T2, ref double Area, ref double As2, ref double As3, ref double I22, ref double I33, ref double I23, ref double S22Pos, ref double S22Neg, ref double S33Pos, ref double S33Neg)
        {
            double torsion = 0, z22 = 0, z33 = 0, xPna = 0, yPna = 0;
            return GetSuperCutSectionProperties(Name, CutIndex, ref MatPropBase, ref XCG, ref YCG, ref Angle, ref T3, ref T2, ref Area, ref As2, ref As3, ref torsion,
                ref I22, ref I33, ref I23, ref S22Pos, ref S22Neg, ref S33Pos, ref S33Neg, ref z22, ref z33, ref xPna, ref yPna);
        }
        public int CountSuperCutStressPoint(string Name, int CutIndex, ref int Count)
        {
            var c = Cut(Name, CutIndex);
            if (c == null) return 1;
            Count = c.StressPoints.Count;
            return 0;
        }
        public int GetSuperCutStressPoint(string Name, int CutIndex, int PointIndex, ref double X, ref double Y, ref string MatProp, ref string Note)
        {
            var c = Cut(Name, CutIndex);
            if (c == null || PointIndex < 0 || PointIndex >= c.StressPoints.Count) return 1;
            (X, Y, MatProp, Note) = c.StressPoints[PointIndex];
            return 0;
        }
        public int GetSuperCutValues(string Name, int CutIndex, int Item, ref double Value)
        {
            var c = Cut(Name, CutIndex);
            return c == null ? 1 : Read(c.Values, Item, ref Value);
        }
        public int GetSpanData(string Name, int Span, int Item, ref double Value)
        {
            var b = B(Name);
            return b == null ? 1 : Read(b.SpanData, (Span, Item), ref Value);
        }
        public int GetSpanSupports(string Name, ref int Count, ref double[] Station, ref double[] Skew, ref int[] SupportType, ref int[] Continuity)
        {
            int[] left = null, right = null;
            return GetSpanSupports_1(Name, ref Count, ref Station, ref Skew, ref SupportType, ref Continuity, ref left, ref right);
        }
        public int GetSpanSupports_1(string Name, ref int Count, ref double[] Station, ref double[] Skew, ref int[] SupportType, ref int[] Continuity, ref int[] SupportLeft, ref int[] SupportRight)
        {
            var b = B(Name);
            if (b == null) return 1;
            var s = b.Supports;
            Count = s.Count;
            Station = s.Select(x => x.Station).ToArray(); Skew = s.Select(x => x.Skew).ToArray();
            SupportType = s.Select(x => x.SupportType).ToArray(); Continuity = s.Select(x => x.Continuity).ToArray();
            SupportLeft = s.Select(x => x.Left).ToArray(); SupportRight = s.Select(x => x.Right).ToArray();
            return 0;
        }
        public int GetSpanSegmentSuperCuts(string Name, string SegmentName, ref int IndexDownSta, ref int IndexUpSta)
        {
            var b = B(Name);
            if (b == null || !b.Segments.TryGetValue(SegmentName, out var s)) return 1;
            IndexDownSta = s.Down;
            IndexUpSta = s.Up;
            return 0;
        }
        public int GetGirderPlateSegments(string Name, int Span, int GirderIndex, int PlateType, ref int NumberSegments, ref double[] StartWidth, ref double[] StartThick, ref double[] EndWidth, ref double[] EndThick, ref double[] Length, ref string[] PlateMaterial, ref double[] ExtraDataForUGirder)
        {
            var b = B(Name);
            if (b == null || !b.Plates.TryGetValue((Span, GirderIndex, PlateType), out var p)) return 1;
            NumberSegments = p.Length;
            StartWidth = p.Select(x => x.StartWidth).ToArray(); StartThick = p.Select(x => x.StartThick).ToArray();
            EndWidth = p.Select(x => x.EndWidth).ToArray(); EndThick = p.Select(x => x.EndThick).ToArray();
            Length = p.Select(x => x.Length).ToArray(); PlateMaterial = p.Select(x => x.Material).ToArray();
            ExtraDataForUGirder = p.Select(x => x.Extra).ToArray();
            return 0;
        }
    }

    public class BASConcBox : HostObject, cBASConcBox { }
    public class BASConcBox2 : HostObject, cBASConcBox2 { }
    public class BASPrecastComp : HostObject, cBASPrecastComp { }
    public class BASConcSlab : HostObject, cBASConcSlab { }
    public class BASConcSolid : HostObject, cBASConcSolid { }
    public class BASConcTBeam : HostObject, cBASConcTBeam { }
    public class BASSteelIComp : HostObject, cBASSteelIComp { }
    public class BASSteelUComp : HostObject, cBASSteelUComp { }
}
