/*
 * Defines rock templates that hatch their region after inserting it into the model. The hatch is
 * predefined ANSI31 at scale 10 on layer Rock. It is built from a temporary group named ROCK that
 * holds only the region, and the group is deleted before returning. The HSI and HSII subclasses
 * differ only in their template block name. Their parameterless constructors set the template
 * fields and then call Init_NewInstanceOfTemplate, while the handle constructors pass the handle
 * to the base.
 */
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.Classes;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.AutoCAD.Tables;
using TestCoreDrawer.JalneRia;

namespace TestCoreDrawer.ZenneVik
{
    public class AcadTunnelRock : AcadTemplateClass
    {
        public AcadTunnelRock() : base() { }

        /// <summary>
        /// Wraps an existing object by handle and sets no template fields.
        /// </summary>
        public AcadTunnelRock(string handle) : base(handle)
        {
        }

        public override AcadRegionClass InsertToModel()
        {
            // The base inserts the region, and the hatch below is built around that region.
            AcadRegionClass ent = base.InsertToModel();

            string hatchPattern = "ANSI31";         // type of hatch - predefined
            double hatchPatScale = 10.0;
            string hatchGroupName = "ROCK";
            List<TestCoreDrawer.AutoCAD.AcadEntityClass> hatchObjs = new List<AutoCAD.AcadEntityClass>();
            hatchObjs.Add(ent);
            // The region reaches AcadHatchClass.Add through this group.
            AcadGroupClass AcGrp = Document.Database.Groups.Add(hatchGroupName);
            AcGrp.AppendItems(hatchObjs);
            AcadHatchClass Acadhatch = TestCoreDrawer.AutoCAD.Classes.AcadHatchClass.Add(AcGrp, AutoCAD.Enums.HatchPatternType.HatchPatternTypePredefined, hatchPattern);
            Acadhatch.PatternScale = hatchPatScale;
            Acadhatch.Layer = "Rock";
            // The group exists only for the duration of this method. The region is returned.
            AcGrp.Delete();
            return ent;
        }
    }

    public class AcadTunnelRockHSI : AcadTunnelRock
    {
        public AcadTunnelRockHSI()
        {
            TemplateAcDbType = "acDbRock";
            TemplateFileName = "$HydrTunnel";
            TemplateBlockName = "RockHSI";

            // Called after the three template fields are assigned, so it works from these values.
            Init_NewInstanceOfTemplate();
        }

        public AcadTunnelRockHSI(string handle) : base(handle)
        {
        }
    }
    public class AcadTunnelRockHSII : AcadTunnelRock
    {
        public AcadTunnelRockHSII()
        {
            TemplateAcDbType = "acDbRock";
            TemplateFileName = "$HydrTunnel";
            // This name is the only difference from the HSI template.
            TemplateBlockName = "RockHSII";

            Init_NewInstanceOfTemplate();
        }

        public AcadTunnelRockHSII(string handle) : base(handle)
        {
        }
    }
}
