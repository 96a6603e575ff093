// Stand-in for the analysis program's bridge API objects: the bridge modeler and its children
// (cross diaphragms, superstructure sections, layout lines, bridge objects, concrete pours).
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class BridgeModeler : HostObject, cBridgeModeler
    {
        public BridgeModeler(BridgeModel m) : base(m)
        {
            CrossDiaphragm = new BridgeCrossDiaphragm(m);
            SuperSection = new BridgeSection(m);
            LayoutLine = new BridgeLayoutLine(m);
            BridgeObj = new Bridge(m);
            ConcretePour = new BridgeConcretePour(m);
        }
        public cBridgeCrossDiaphragm CrossDiaphragm { get; }
        public cBridgeSection SuperSection { get; }
        public cBridgeLayoutLine LayoutLine { get; }
        public cBridge BridgeObj { get; }
        public cBridgeConcretePour ConcretePour { get; }
    }

    public class BridgeCrossDiaphragm : HostObject, cBridgeCrossDiaphragm
    {
        public BridgeCrossDiaphragm(BridgeModel m) : base(m)
        {
            Beam = new BCD_Beam(m);
            Brace = new BCD_Brace(m);
            Solid = new BCD_Solid(m);
        }
        public cBCD_Beam Beam { get; }
        public cBCD_Brace Brace { get; }
        public cBCD_Solid Solid { get; }

        public int Add(string Name, int DType, ref string ParentDiaphragm)
        {
            if (M.Diaphragms.ContainsKey(Name)) return 1;
            M.Diaphragms[Name] = (DType, ParentDiaphragm);
            return 0;
        }
        public int Delete(string Name) => M.Diaphragms.Remove(Name) ? 0 : 1;
        public int GetNameList(ref int NumberNames, ref string[] MyName, int DType)
        {
            MyName = M.Diaphragms.Where(d => DType == 0 || d.Value.Type == DType).Select(d => d.Key).ToArray();
            NumberNames = MyName.Length;
            return 0;
        }
        // DType comes in by value, so only the status answers.
        public int GetCrossDiaphragmType(string Name, int DType) => M.Diaphragms.ContainsKey(Name) ? 0 : 1;
    }

    public class BCD_Beam : HostObject, cBCD_Beam { public BCD_Beam(BridgeModel m) : base(m) { } }
    public class BCD_Brace : HostObject, cBCD_Brace { public BCD_Brace(BridgeModel m) : base(m) { } }
    public class BCD_Solid : HostObject, cBCD_Solid { public BCD_Solid(BridgeModel m) : base(m) { } }

    public class BridgeSection : HostObject, cBridgeSection
    {
        public BridgeSection(BridgeModel m) : base(m)
        {
            SteelGirderI = new BS_SteelGirderI(m);
            SteelGirderU = new BS_SteelGirderU(m);
        }
        public cBS_SteelGirderI SteelGirderI { get; }
        public cBS_SteelGirderU SteelGirderU { get; }

        public int Add(string Name, int SectionType, ref string parentSection)
        {
            if (M.Sections.ContainsKey(Name)) return 1;
            M.Sections[Name] = (SectionType, parentSection);
            return 0;
        }
        public int Delete(string Name) => M.Sections.Remove(Name) ? 0 : 1;
        public int GetNameList(ref int NumberNames, ref string[] MyName, int SectionType)
        {
            MyName = M.Sections.Where(s => SectionType == 0 || s.Value.Type == SectionType).Select(s => s.Key).ToArray();
            NumberNames = MyName.Length;
            return 0;
        }
        public int GetSectionType(string Name, ref int SectionType)
        {
            if (!M.Sections.TryGetValue(Name, out var s)) return 1;
            SectionType = s.Type;
            return 0;
        }
        public int Validate(string Name, ref bool IsValid, ref string ErrorMsg)
        {
            if (!M.Sections.TryGetValue(Name, out var s)) return 1;
            IsValid = string.IsNullOrEmpty(s.Parent) || M.Sections.ContainsKey(s.Parent);
            ErrorMsg = IsValid ? "" : "Parent section " + s.Parent + " of " + Name + " does not exist";
            return 0;
        }
    }

    public class BS_SteelGirderI : HostObject, cBS_SteelGirderI { public BS_SteelGirderI(BridgeModel m) : base(m) { } }
    public class BS_SteelGirderU : HostObject, cBS_SteelGirderU { public BS_SteelGirderU(BridgeModel m) : base(m) { } }
    public class Bridge : HostObject, cBridge { public Bridge(BridgeModel m) : base(m) { } }

    public class BridgeLayoutLine : HostObject, cBridgeLayoutLine
    {
        public BridgeLayoutLine(BridgeModel m) : base(m) { }
        public int GetNameList(ref int NumberNames, ref string[] MyName)
        {
            MyName = M.LayoutLines.Keys.ToArray();
            NumberNames = MyName.Length;
            return 0;
        }
        public int GetLayoutLineDataGeneral(string Name, ref string CoordSys, ref double InitStation, ref string InitBearing, ref double InitBearingVal, ref double InitGrade, ref double EndStation, ref double X, ref double Y, ref double Z)
        {
            if (!M.LayoutLines.TryGetValue(Name, out var l)) return 1;
            (CoordSys, InitStation, InitBearing, InitBearingVal, InitGrade, EndStation, X, Y, Z) = l;
            return 0;
        }
    }

    public class BridgeConcretePour : HostObject, cBridgeConcretePour
    {
        public BridgeConcretePour(BridgeModel m) : base(m) { }
        public int GetNameList(ref int NumberNames, ref string[] MyName)
        {
            MyName = M.ConcretePours.ToArray();
            NumberNames = MyName.Length;
            return 0;
        }
    }

    public class BridgeGroup : HostObject, cBridgeGroup
    {
        public BridgeGroup(BridgeModel m) : base(m) { }
        public int GetNameList(string BridgeObj, ref int NumberNames, ref string[] MyName, ref int[] MyType)
        {
            if (!M.Groups.TryGetValue(BridgeObj, out var g)) return 1;
            MyName = g.Select(x => x.Name).ToArray();
            MyType = g.Select(x => x.Type).ToArray();
            NumberNames = g.Length;
            return 0;
        }
    }
}
