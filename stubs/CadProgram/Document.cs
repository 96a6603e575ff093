// Stand-in for the CAD program: one drawing, its tables, its files and the two commands the project sends.
using System;
using System.Collections.Generic;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Text;
using Newtonsoft.Json.Linq;

namespace CadProgram
{
    /// <summary>
    /// Holds one drawing as tables of named records plus a map from handle to object. Drawing files
    /// are read as JSON text here, unlike AutoCAD, which opens DWG drawings.
    /// </summary>
    public class Document : CadObject
    {
        private readonly Dictionary<string, CadObject> objects = new Dictionary<string, CadObject>();
        private readonly Dictionary<string, object> variables = new Dictionary<string, object>(StringComparer.OrdinalIgnoreCase);
        private int next = 0x20;
        private Layer activeLayer;
        private DimStyle activeDimStyle;
        private TextStyle activeTextStyle;
        private Linetype activeLinetype;
        private Layout activeLayout;
        private UCS activeUCS;
        private Viewport activeViewport;
        private SelectionSet activeSelectionSet;

        public readonly Table<Layer> Layers = new Table<Layer>("AcDbLayers");
        public readonly Table<Block> Blocks = new Table<Block>("AcDbBlocks");
        public readonly Table<Group> Groups = new Table<Group>("AcDbGroups");
        public readonly Table<DimStyle> DimStyles = new Table<DimStyle>("AcDbDimStyles");
        public readonly Table<TextStyle> TextStyles = new Table<TextStyle>("AcDbTextStyles");
        public readonly LinetypeTable Linetypes = new LinetypeTable();
        public readonly Table<Layout> Layouts = new Table<Layout>("AcDbLayouts");
        public readonly Table<Material> Materials = new Table<Material>("AcDbMaterials");
        public readonly Table<UCS> UserCoordinateSystems = new Table<UCS>("AcDbUserCoordinateSystems");
        public readonly Table<Viewport> Viewports = new Table<Viewport>("AcDbViewports");
        public readonly Table<View> Views = new Table<View>("AcDbViews");
        public readonly Table<CadDictionary> Dictionaries = new Table<CadDictionary>("AcDbDictionaries");
        public readonly Table<SelectionSet> SelectionSets = new Table<SelectionSet>("AcDbSelectionSets");
        internal Block ModelBlock, PaperBlock;

        /// <summary>An empty drawing, or the drawing of the file when it exists.</summary>
        internal Document(string name, string file)
        {
            Doc = this;
            Name = name;
            foreach (var t in new CadObject[] { Layers, Blocks, Groups, DimStyles, TextStyles, Linetypes, Layouts, Materials, UserCoordinateSystems, Viewports, Views, Dictionaries, SelectionSets })
                Register(t);
            activeLayer = (Layer)Layers.Add("0");
            activeDimStyle = (DimStyle)DimStyles.Add("Standard");
            activeTextStyle = (TextStyle)TextStyles.Add("Standard");
            activeLinetype = (Linetype)Linetypes.Add("Continuous");
            Materials.Add("Global");
            activeViewport = (Viewport)Viewports.Add("*Active");
            ModelBlock = (Block)Blocks.Add("*Model_Space");
            PaperBlock = (Block)Blocks.Add("*Paper_Space");
            ModelBlock.IsLayoutBlock = PaperBlock.IsLayoutBlock = true;
            activeLayout = (Layout)Layouts.Add("Model");
            activeLayout.Space = ModelBlock;
            ((Layout)Layouts.Add("Layout1")).Space = PaperBlock;
            if (file != null && File.Exists(file))
            {
                Path = System.IO.Path.GetDirectoryName(System.IO.Path.GetFullPath(file));
                Load(file, ModelBlock, Xf.Translate(0, 0));
            }
        }

        internal T Register<T>(T o) where T : CadObject
        {
            o.Doc = this;
            o.Handle = (next++).ToString("X");
            objects[o.Handle] = o;
            return o;
        }

        internal void Unregister(CadObject o)
        {
            if (o.Handle != null) objects.Remove(o.Handle);
        }

        internal IEnumerable<Entity> AllEntities() => Blocks.Items.SelectMany(b => b.Entities);

        internal Layer ActiveLayerRecord => activeLayer;

        public override string ObjectName => "AcDbDatabase";
        public object Name { get; private set; }
        public object Path { get; private set; } = Environment.CurrentDirectory;
        public bool Active => CadApplication.Docs.Active == this;
        public object MSpace { get; set; } = true;
        public object ElevationModelSpace { get; set; } = 0.0;
        public object ElevationPaperSpace { get; set; } = 0.0;

        public object ModelSpace => ModelBlock;
        public object PaperSpace => PaperBlock;

        public object ActiveLayer { get => activeLayer; set => activeLayer = Own<Layer>(value); }
        public object ActiveDimStyle { get => activeDimStyle; set => activeDimStyle = Own<DimStyle>(value); }
        public object ActiveTextStyle { get => activeTextStyle; set => activeTextStyle = Own<TextStyle>(value); }
        public object ActiveLinetype { get => activeLinetype; set => activeLinetype = Own<Linetype>(value); }
        public object ActiveLayout { get => activeLayout; set => activeLayout = Own<Layout>(value); }
        public object ActiveUCS { get => activeUCS ?? throw new InvalidOperationException("No active UCS"); set => activeUCS = Own<UCS>(value); }
        public object ActiveViewport { get => activeViewport; set => activeViewport = Own<Viewport>(value); }
        public object ActiveSelectionSet { get => activeSelectionSet ?? (activeSelectionSet = (SelectionSet)SelectionSets.Add("CURRENT")); set => activeSelectionSet = Own<SelectionSet>(value); }

        /// <summary>Only a record of this drawing is taken as an active record.</summary>
        private T Own<T>(object value) where T : Record =>
            value is T r && r.Doc == this ? r : throw new ArgumentException("Not a " + typeof(T).Name + " of this drawing");

        public void Activate() => CadApplication.Docs.Active = this;

        /// <summary>Puts entities on missing layers back on layer 0 when asked to fix.</summary>
        public void AuditInfo(object FixErr)
        {
            // Only entities on layers that no longer exist are checked here. AutoCAD's AuditInfo
            // audits the integrity of the whole drawing.
            foreach (var e in AllEntities().Where(e => Layers.Find((string)e.Layer) == null))
                if (Convert.ToBoolean(FixErr)) e.Layer = "0";
        }

        /// <summary>
        /// Only names stored earlier by SetVariable exist here, so any other name throws. AutoCAD
        /// answers its built-in system variables without their being set first.
        /// </summary>
        public object GetVariable(object Name) =>
            variables.TryGetValue(Convert.ToString(Name), out var v) ? v : throw new ArgumentException("Unknown system variable: " + Name);

        /// <summary>
        /// Any name and value are stored without a check, unlike AutoCAD, which rejects unknown
        /// system variables.
        /// </summary>
        public void SetVariable(object Name, object Value) => variables[Convert.ToString(Name)] = Value;

        public object HandleToObject(object Handle) =>
            objects.TryGetValue(Convert.ToString(Handle), out var o) ? o : throw new ArgumentException("Unknown handle: " + Handle);

        /// <summary>Reads a drawing file into model space, scaled about the origin and moved to the point.</summary>
        public object Import(object FileName, object InsertionPoint, object ScaleFactor)
        {
            // Reads the same JSON format as the constructor, unlike AutoCAD, whose Import takes
            // exchange formats such as DXF or WMF.
            var p = G.Pt(InsertionPoint);
            double s = G.Num(ScaleFactor);
            Load(Convert.ToString(FileName), ModelBlock, new Xf { A = s, D = s, Tx = p[0], Ty = p[1] });
            return this;
        }

        public object New(object TemplateName) => CadApplication.Docs.Add(TemplateName);

        /// <summary>Removes the layers and block definitions nothing uses.</summary>
        public void PurgeAll()
        {
            // Only unused blocks and layers are purged here. AutoCAD's PurgeAll also removes other
            // unused named objects such as text styles, dimension styles and linetypes.
            var used = AllEntities().OfType<BlockReference>().Select(r => r.Def).ToList();
            foreach (var b in Blocks.Items.Where(b => !b.IsLayoutBlock && !used.Contains(b)).ToList()) b.Delete();
            foreach (var l in Layers.Items.Where(l => l != activeLayer && (string)l.Name != "0" && !l.Used).ToList()) l.Delete();
        }

        // ----- files -----

        /// <summary>A drawing file as a library: its blocks join the drawing and its own entities become a block named after it.</summary>
        internal Block LoadLibrary(string file)
        {
            string name = System.IO.Path.GetFileNameWithoutExtension(file);
            var found = Blocks.Find(name) as Block;
            if (found != null) return found;
            var block = (Block)Blocks.Add(name);
            block.Path = System.IO.Path.GetFullPath(file);
            Load(file, block, Xf.Translate(0, 0));
            return block;
        }

        private static string Text(JToken t) => t.Type == JTokenType.Object ? (string)t["name"] : (string)t;

        private static object Value(JToken t) => t == null ? "" : t.Type == JTokenType.Integer || t.Type == JTokenType.Float ? (object)(double)t : t.Type == JTokenType.Boolean ? (object)(bool)t : (string)t;

        private static double[] P(JToken t) => t == null ? new double[3] : new[] { (double)t[0], (double)t[1], 0 };

        private void Load(string file, Block target, Xf place)
        {
            var j = JObject.Parse(File.ReadAllText(file));
            foreach (var t in (JArray)j["layers"] ?? new JArray()) Layers.Add(Text(t));
            foreach (var t in (JArray)j["dimStyles"] ?? new JArray()) DimStyles.Add(Text(t));
            foreach (var t in (JArray)j["textStyles"] ?? new JArray()) TextStyles.Add(Text(t));
            var fresh = new List<Tuple<Block, JObject>>();
            foreach (JObject b in (JArray)j["blocks"] ?? new JArray())
            {
                if (Blocks.Find((string)b["name"]) != null) continue;
                var block = (Block)Blocks.Add((string)b["name"]);
                foreach (JObject a in (JArray)b["attributes"] ?? new JArray())
                    block.AttDefs.Add(new AttDef { Tag = (string)a["tag"], Text = (string)a["text"] ?? "", Constant = (bool?)a["constant"] ?? false });
                foreach (JObject p in (JArray)b["properties"] ?? new JArray())
                    block.PropDefs.Add(new PropDef { Name = (string)p["name"], Value = Value(p["value"]), ReadOnly = (bool?)p["readOnly"] ?? false });
                fresh.Add(Tuple.Create(block, b));
            }
            foreach (var f in fresh) AddEntities(f.Item1, (JArray)f.Item2["entities"], Xf.Translate(0, 0));
            AddEntities(target, (JArray)j["entities"], place);
        }

        private void AddEntities(Block target, JArray list, Xf place)
        {
            var layer = activeLayer;
            foreach (JObject e in list ?? new JArray())
            {
                activeLayer = Layers.Find((string)e["layer"] ?? "0") as Layer ?? throw new ArgumentException("Layer not found: " + e["layer"]);
                string type = (string)e["type"];
                object made;
                switch (type)
                {
                    case "Line": made = target.AddLine(P(e["start"]), P(e["end"])); break;
                    case "Arc": made = target.AddArc(P(e["center"]), (double)e["radius"], (double)e["start"], (double)e["end"]); break;
                    case "Circle": made = target.AddCircle(P(e["center"]), (double)e["radius"]); break;
                    case "Insert":
                        double s = (double?)e["scale"] ?? 1;
                        made = target.InsertBlock(P(e["at"]), (string)e["name"], s, s, s, (double?)e["rotation"] ?? 0.0);
                        break;
                    default: throw new ArgumentException("Unknown entity type in " + type);
                }
                ((Entity)made).Transform(place);
            }
            activeLayer = layer;
        }

        private static string F(double v) => v.ToString("0.######", CultureInfo.InvariantCulture);

        private static string F(double[] p) => F(p[0]) + "," + F(p[1]);

        /// <summary>Writes model space, one line per entity, to CADPROGRAM_OUT or to &lt;name&gt;.txt.</summary>
        public void Save()
        {
            // Writes a text listing of model space, one line per entity, instead of saving the
            // drawing. AutoCAD's Save writes the drawing back to its own file.
            var sb = new StringBuilder();
            foreach (var e in ModelBlock.Entities)
            {
                sb.Append(e.Handle).Append(' ').Append(e.ObjectName).Append(" layer=").Append(e.Layer);
                switch (e)
                {
                    case Line l: sb.Append(" from=").Append(F(l.P1)).Append(" to=").Append(F(l.P2)); break;
                    case Circle c: sb.Append(" center=").Append(F(c.C)).Append(" radius=").Append(F(c.R)); break;
                    case Arc a: sb.Append(" center=").Append(F(a.C)).Append(" radius=").Append(F(a.R)).Append(" start=").Append(F(a.A0)).Append(" end=").Append(F(a.A1)); break;
                    case Text t: sb.Append(" at=").Append(F(t.P)).Append(" text=\"").Append(t.TextString).Append('"'); break;
                    case MText t: sb.Append(" at=").Append(F(t.P)).Append(" text=\"").Append(t.TextString).Append('"'); break;
                    case BlockReference r:
                        sb.Append(" block=").Append(r.Effective).Append(" at=").Append(F(r.P)).Append(" rotation=").Append(F(r.Rot));
                        foreach (var a in r.Attrs) sb.Append(' ').Append(a.TagString).Append("=\"").Append(a.TextString).Append('"');
                        foreach (var p in r.Props) sb.Append(' ').Append(p.PropertyName).Append('=').Append(Convert.ToString(p.Value, CultureInfo.InvariantCulture));
                        break;
                    case Hatch h: sb.Append(" pattern=").Append(h.PatternName).Append(" scale=").Append(F(G.Num(h.PatternScale))).Append(" loops=").Append(h.Loops.Count); break;
                    case Region g: sb.Append(" loops=").Append(g.Loops.Count).Append(" area=").Append(F(g.Area)); break;
                    case Dimension d: sb.Append(" style=").Append(d.StyleName).Append(" measurement=").Append(F(d.Measurement)); break;
                }
                if (!(bool)e.Visible) sb.Append(" hidden");
                sb.Append('\n');
            }
            string file = Environment.GetEnvironmentVariable("CADPROGRAM_OUT");
            if (string.IsNullOrEmpty(file)) file = System.IO.Path.Combine(Environment.CurrentDirectory, System.IO.Path.GetFileNameWithoutExtension((string)Name) + ".txt");
            File.WriteAllText(file, sb.ToString());
        }

        // ----- commands -----

        /// <summary>Hatches a boundary picked by a point, or the regions of a group.</summary>
        public void SendCommand(object Command)
        {
            // Only the two hatch command sequences checked below are understood here, and any
            // other string throws. The hatch is added at once. AutoCAD passes any command string
            // to its command line.
            var parts = Convert.ToString(Command).Split('\n');
            if (parts.Length < 5 || parts[0] != "_hpname" || parts[2] != "_hatch") throw new ArgumentException("Unknown command: " + Command);
            var loops = new List<Loop>();
            if (parts.Length == 5 && parts[4] == "\x1b")
            {
                var xy = parts[3].Split(',');
                var p = new[] { double.Parse(xy[0], CultureInfo.InvariantCulture), double.Parse(xy[1], CultureInfo.InvariantCulture), 0 };
                var around = ModelBlock.Entities.Where(e => e is Circle c && G.Dist(c.C, p) < c.R || e is Region r && r.Contains(p))
                    .OrderBy(e => e is Circle c ? Math.PI * c.R * c.R : ((Region)e).Area).FirstOrDefault();
                if (around == null) throw new InvalidOperationException("No closed boundary around the point");
                loops = around is Region rg ? rg.Loops.Select(l => l.Clone()).ToList() : new List<Loop> { new Loop(new[] { around.Clone() }, false) };
            }
            else if (parts.Length == 7 && parts[3] == "S" && parts[4] == "g" && parts[6] == "\x1b")
            {
                var group = Groups.Find(parts[5]) as Group ?? throw new ArgumentException("Group not found: " + parts[5]);
                loops = group.Members.OfType<Region>().SelectMany(r => r.Loops.Select(l => l.Clone())).ToList();
                if (loops.Count == 0) throw new InvalidOperationException("The group holds no region");
            }
            else throw new ArgumentException("Unknown command: " + Command);
            var hatch = new Hatch(1, parts[1]) { Loops = loops, Doc = this, Layer = activeLayer.Name };
            ModelBlock.Append(hatch);
        }
    }
}
