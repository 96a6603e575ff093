// Stand-in for the analysis program's bridge API objects: the one in-memory model that every
// host object reads and writes, in object mode and through the channel alike. Tests fill the
// collections that no setter of the API reaches.
using System;
using System.Collections.Generic;
using System.Linq;
using BelvoTec;

namespace BridgeApi
{
    public class BridgeModel
    {
        public class Request
        {
            public int Type;
            public string Note = "", BridgeObject = "";
            public List<Demand> Demands = new List<Demand>();
            public int[] LocationType = new int[0];
            public bool[] UseStationStart = new bool[0], UseStationEnd = new bool[0];
            public double[] StationStart = new double[0], StationEnd = new double[0];
            // filled by tests
            public Dictionary<string, string[]> StagedOutput = new Dictionary<string, string[]>();
            public List<int> RequestedCuts = new List<int>();
            public eItemType[] SelectedTypes = new eItemType[0];
            public string[] SelectedNames = new string[0];
            public int? MemberCheckType;
        }

        public class Demand { public string Name, Combo = ""; }

        public class SuperCut
        {
            public int Location;
            public double Station, XRefPt, YRefPt, Skew, Grade, SuperElev;
            public string MatPropBase = "";
            // XCG, YCG, Angle, T3, T2, Area, As2, As3, Torsion, I22, I33, I23, S22Pos, S22Neg, S33Pos, S33Neg, Z22, Z33, XPna, YPna
            public double[] Properties = new double[20];
            public Dictionary<int, double> Values = new Dictionary<int, double>();
            public List<(double X, double Y, string MatProp, string Note)> StressPoints = new List<(double, double, string, string)>();
        }

        public class Plate { public double StartWidth, StartThick, EndWidth, EndThick, Length, Extra; public string Material = ""; }

        public class BridgeObject
        {
            public int[] DefGirder, DefPanel, DefSets; public string[] DefMethod;
            public int[] UniGirder, UniPanel, UniStiffeners;
            public int[] CusGirder, CusPanel, CusStiffener, CusSpaces; public double[] CusSpacing;
            // filled by tests
            public Dictionary<(int Girder, int Panel), double> PanelLength = new Dictionary<(int, int), double>();
            public Dictionary<(int Girder, int Panel), int> BridgePanelNumber = new Dictionary<(int, int), int>();
            public List<SuperCut> Cuts = new List<SuperCut>();
            public Dictionary<(int Span, int Item), double> SpanData = new Dictionary<(int, int), double>();
            public List<(double Station, double Skew, int SupportType, int Continuity, int Left, int Right)> Supports = new List<(double, double, int, int, int, int)>();
            public Dictionary<string, (int Down, int Up)> Segments = new Dictionary<string, (int, int)>();
            public Dictionary<(int Span, int Girder, int PlateType), Plate[]> Plates = new Dictionary<(int, int, int), Plate[]>();
        }

        public Dictionary<string, Request> Requests = new Dictionary<string, Request>();
        public Dictionary<(string LoadCase, string Label), (double I, double J)> StagedSteps = new Dictionary<(string, string), (double, double)>();
        // design codes: key starts with the code's interface name
        public Dictionary<(string Code, string Request), int> CheckTypes = new Dictionary<(string, string), int>();
        public Dictionary<(string Code, string Request, int Item), double> LiveLoad = new Dictionary<(string, string, int), double>();
        // design checks: key starts with the check's interface name
        public Dictionary<(string Check, string Request, int Item), double> Capacity = new Dictionary<(string, string, int), double>();
        public Dictionary<(string Check, string Request, int Item), string> CapacityText = new Dictionary<(string, string, int), string>();
        public Dictionary<(string Check, string Request, string Demand, int Item), double> DemandValues = new Dictionary<(string, string, string, int), double>();
        // modeler
        public Dictionary<string, (int Type, string Parent)> Diaphragms = new Dictionary<string, (int, string)>();
        public Dictionary<string, (int Type, string Parent)> Sections = new Dictionary<string, (int, string)>();
        public Dictionary<string, (string CoordSys, double InitStation, string InitBearing, double InitBearingVal, double InitGrade, double EndStation, double X, double Y, double Z)> LayoutLines
            = new Dictionary<string, (string, double, string, double, double, double, double, double, double)>();
        public List<string> ConcretePours = new List<string>();
        public Dictionary<string, (string Name, int Type)[]> Groups = new Dictionary<string, (string, int)[]>();
        public Dictionary<string, BridgeObject> BridgeObjects = new Dictionary<string, BridgeObject>();

        // The design-code and check values of a request (demand == null) or of one of its demands:
        // a rename moves them to the new name, a delete (to == null) drops them.
        public void MoveValues(string request, string demand, string to)
        {
            Move(CheckTypes, k => demand == null && k.Request == request, k => (k.Code, to), to);
            Move(LiveLoad, k => demand == null && k.Request == request, k => (k.Code, to, k.Item), to);
            Move(Capacity, k => demand == null && k.Request == request, k => (k.Check, to, k.Item), to);
            Move(CapacityText, k => demand == null && k.Request == request, k => (k.Check, to, k.Item), to);
            Move(DemandValues, k => k.Request == request && (demand == null || k.Demand == demand),
                k => demand == null ? (k.Check, to, k.Demand, k.Item) : (k.Check, k.Request, to, k.Item), to);
        }

        static void Move<TKey, TValue>(Dictionary<TKey, TValue> values, Func<TKey, bool> match, Func<TKey, TKey> rename, string to)
        {
            foreach (TKey k in values.Keys.Where(match).ToList())
            {
                if (to != null) values[rename(k)] = values[k];
                values.Remove(k);
            }
        }
    }
}
