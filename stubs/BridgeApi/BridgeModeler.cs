// Stand-in for the analysis program's bridge API objects: the bridge modeler and its children
// (cross diaphragms, superstructure sections, layout lines, bridge objects, concrete pours).
using System.Collections.Generic;
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class BridgeModeler : HostObject, cBridgeModeler
    {
        public BridgeModeler(BridgeModel m) : base(m) { }
        public cBridgeCrossDiaphragm CrossDiaphragm => Child<BridgeCrossDiaphragm>();
        public cBridgeSection SuperSection => Child<BridgeSection>();
        public cBridgeLayoutLine LayoutLine => Child<BridgeLayoutLine>();
        public cBridge BridgeObj => Child<Bridge>();
        public cBridgeConcretePour ConcretePour => Child<BridgeConcretePour>();
    }

    // Names kept with a type and a parent: cross diaphragms and superstructure sections.
    public abstract class TypedNames : HostObject
    {
        protected abstract Dictionary<string, (int Type, string Parent)> Items { get; }

        public int Add(string Name, int Type, ref string Parent)
        {
            if (Items.ContainsKey(Name)) return 1;
            Items[Name] = (Type, Parent);
            return 0;
        }
        public int Delete(string Name) => Items.Remove(Name) ? 0 : 1;
        // Type 0 lists every name.
        public int GetNameList(ref int NumberNames, ref string[] MyName, int Type) =>
            NameList(Items.Where(i => Type == 0 || i.Value.Type == Type).Select(i => i.Key), ref NumberNames, ref MyName);
    }

    public class BridgeCrossDiaphragm : TypedNames, cBridgeCrossDiaphragm
    {
        protected override Dictionary<string, (int Type, string Parent)> Items => M.Diaphragms;
        public cBCD_Beam Beam => Child<BCD_Beam>();
        public cBCD_Brace Brace => Child<BCD_Brace>();
        public cBCD_Solid Solid => Child<BCD_Solid>();

        public int GetCrossDiaphragmType(string Name, ref int DType)
        {
            if (!M.Diaphragms.TryGetValue(Name, out var d)) return 1;
            DType = d.Type;
            return 0;
        }
    }

    public class BCD_Beam : HostObject, cBCD_Beam { }
    public class BCD_Brace : HostObject, cBCD_Brace { }
    public class BCD_Solid : HostObject, cBCD_Solid { }

    public class BridgeSection : TypedNames, cBridgeSection
    {
        protected override Dictionary<string, (int Type, string Parent)> Items => M.Sections;
        public cBS_SteelGirderI SteelGirderI => Child<BS_SteelGirderI>();
        public cBS_SteelGirderU SteelGirderU => Child<BS_SteelGirderU>();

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

    public class BS_SteelGirderI : HostObject, cBS_SteelGirderI { }
    public class BS_SteelGirderU : HostObject, cBS_SteelGirderU { }
    public class Bridge : HostObject, cBridge { }

    public class BridgeLayoutLine : HostObject, cBridgeLayoutLine
    {
        public int GetNameList(ref int NumberNames, ref string[] MyName) => NameList(M.LayoutLines.Keys, ref NumberNames, ref MyName);
        public int GetLayoutLineDataGeneral(string Name, ref string CoordSys, ref double InitStation, ref string InitBearing, ref double InitBearingVal, ref double InitGrade, ref double EndStation, ref double X, ref double Y, ref double Z)
        {
            if (!M.LayoutLines.TryGetValue(Name, out var l)) return 1;
            (CoordSys, InitStation, InitBearing, InitBearingVal, InitGrade, EndStation, X, Y, Z) = l;
            return 0;
        }
    }

    public class BridgeConcretePour : HostObject, cBridgeConcretePour
    {
        public int GetNameList(ref int NumberNames, ref string[] MyName) => NameList(M.ConcretePours, ref NumberNames, ref MyName);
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
