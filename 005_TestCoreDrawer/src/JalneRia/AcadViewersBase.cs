/*
 * Abstract base for a drawing built from nested template blocks. CreateInstance must run first: it
 * loads the library drawing, inserts the named block hidden, links this object to it and builds
 * the factory table. This class never creates the entity tables or templates, so a subclass must
 * create them first. IdentifyEntities then sorts the exploded block, InitFamilyFunctions keeps the
 * factories for the nested names it finds, and GetNewFamilyTemplate uses them. InsertToModel
 * writes each template's data and inserts its region.
 */
using System.Collections.Generic;
using System.Configuration;
using System.Drawing;
using System.IO;
using System.Windows.Forms;
using TestCoreDrawer.AutoCAD;
using TestCoreDrawer.AutoCAD.Classes2D;
using TestCoreDrawer.JalneRia.Structures;

namespace TestCoreDrawer.JalneRia
{
    public abstract class AcadViewersBase : AcadBlockReferenceClass
    {
        #region PARAMETERS

        public string AcadBlockName { get; private set; }
        public string AcadFileName { get; private set; }

        public PointF InsertPoint { get; set; }

        protected InfoMaster MasterInfo { get; private set; }
        protected Dictionary<string, AcadTemplateClass> templates;

        /// <summary>
        /// Maps each template block name this class knows to a factory; InitFunctionsCollection
        /// fills it.
        /// </summary>
        protected Dictionary<string, AcadViewersBase.GetAnyTemplate> templatesCollection;
        /// <summary>
        /// Holds the entries of templatesCollection whose names occur among this viewer's nested
        /// block references; InitFamilyFunctions builds it.
        /// </summary>
        protected Dictionary<string, AcadViewersBase.GetAnyTemplate> templatesFamiliy;

        /// <summary>
        /// A factory that takes the handle of an existing block reference and wraps it as a
        /// template object.
        /// </summary>
        protected delegate AcadTemplateClass GetAnyTemplate(string Handle);


        protected Dictionary<string, AcadEntityClass> ViewerBlockEntities;
        protected Dictionary<string, AcadEntityClass> ViewerOtherEntities;

        protected abstract void InitEntities();

        protected List<InfoMaster> StringerMembers = new List<InfoMaster>();

        #endregion

        public AcadViewersBase()
        {
        }

        public AcadViewersBase(string handle) : base(handle)
        {
        }

        public void CreateInstance(string filename, string blockName, PointF insertPoint)
        {
            Application.ActiveDocument.ModelSpace.Units = AutoCAD.Enums.AcInsertUnits.acInsertUnitsMillimeters;
            // The block definition must be in the drawing before InsertBlock can place it by name,
            // so the import comes first.
            Import(filename);
            var blockref = Application.ActiveDocument.ModelSpace.InsertBlock(insertPoint, blockName, 1, 1, 1, 0);
            blockref.Visible = false;
            // The link is resolved from the new reference's handle, so later block calls on this
            // object act on that inserted reference.
            acadLinkBase = Application.ActiveDocument.HandleToObject(blockref.Handle);

            AcadFileName = filename;
            AcadBlockName = blockName;
            InsertPoint = insertPoint;
            InitFunctionsCollection();
        }

        /// <summary>
        /// Define la información principal para construir la maqueta
        /// </summary>
        /// <param name="masterInfo"></param>
        public virtual void DefineMasterInfo(InfoMaster masterInfo)
        {
            MasterInfo = masterInfo;
        }

        /// <summary>
        /// Inserta los templates en el espacio del modelo
        /// </summary>
        public virtual void InsertToModel()
        {
            // By now templates must hold entries, and each entry needs non-null dictionaryOfAttr
            // and dictionaryOfDynP, because the Init methods iterate their keys. The region is
            // built last, from the updated block.
            foreach (var template in templates.Values)
            {
                template.InitTemplateAttributes(template.dictionaryOfAttr);
                template.InitTemplateDynamicProp(template.dictionaryOfDynP);
                template.InsertToModel();
            }

            // After all templates are placed, the active layer is set back to "0".
            Application.ActiveDocument.ActiveLayer = Application.ActiveDocument.Layers.Item("0");
            Application.ZoomExtents();
            Application.Update();
        }

        protected AcadTemplateClass GetNewFamilyTemplate(string key, string Handle)
        {
            // Throws KeyNotFoundException when key is not one of the names kept by
            // InitFamilyFunctions.
            GetAnyTemplate functionTemplate = templatesFamiliy[key];
            AcadTemplateClass template = functionTemplate(Handle);
            return template;
        }

        protected virtual void IdentifyEntities()
        {
            var existingEntities = Explode();

            foreach (var entity in existingEntities)
            {
                // Nested blocks go to ViewerBlockEntities; every other object type goes to
                // ViewerOtherEntities.
                if (entity.ObjectName == "AcDbBlockReference")
                {
                    // Dictionary.Add throws on a repeated handle, so running this twice on the
                    // same tables fails.
                    ViewerBlockEntities.Add(entity.Handle, entity);
                }
                else
                {
                    ViewerOtherEntities.Add(entity.Handle, entity);
                }
            }
        }

        protected void InitFamilyFunctions()
        {
            templatesFamiliy = new Dictionary<string, GetAnyTemplate>();
            foreach (var blockEntity in ViewerBlockEntities.Values)
            {
                AcadBlockReferenceClass tempAcadBlockRef = new AcadBlockReferenceClass(blockEntity.Handle);

                // EffectiveName gives the definition's name even for dynamic block references, so
                // it can be matched against the templatesCollection keys.
                string acadBlockName = tempAcadBlockRef.EffectiveName;

                // Two nested blocks with the same name share one entry; an unknown name only shows
                // a message box and is skipped.
                if (templatesCollection.ContainsKey(acadBlockName))
                    templatesFamiliy[acadBlockName] = templatesCollection[acadBlockName];
                else
                    MessageBox.Show("No existe la clave: " + acadBlockName + " en la colección de Templates  " );

            }
        }
        protected void InitFunctionsCollection()
        {
            templatesCollection = new Dictionary<string, GetAnyTemplate>();
            // Both names produce an AcadIPrecast wrapper around the given handle.
            templatesCollection.Add("IPrecast", NewAcadIPrecast);

            templatesCollection.Add("IPrecastI", NewAcadIPrecastI);
            
        }

        protected AcadIPrecast NewAcadIPrecast(string Handle)
        {
            return new AcadIPrecast(Handle);
        }

        protected AcadIPrecast NewAcadIPrecastI(string Handle)
        {
            return new AcadIPrecast(Handle);
        }

        private void Import(string blockFilename)
        {
            // If the templatePath setting is missing, the value is null and Path.GetFullPath
            // throws ArgumentNullException. A relative path resolves against the current
            // directory.
            string pathString = ConfigurationManager.AppSettings["templatePath"];

            string appDirectory = Path.GetFullPath(pathString);

            // For a templatePath of "Templates" and the file name "MILEZA24JUN_A", this gives
            // "<current dir>\Templates\MILEZA24JUN_A.dwg".
            string externalBlockPath = Path.Combine(appDirectory, blockFilename + ".dwg");

            // If the file does not exist, nothing is loaded and no error is raised here;
            // CreateInstance's InsertBlock by name then depends on the definition already being in
            // the drawing.
            if (File.Exists(externalBlockPath))
            {
                double[] insPoint = new double[3];
                // Inserting the drawing file loads its block definitions, but only when no block
                // of that name exists yet; the reference itself is then deleted.
                if (!Application.ActiveDocument.Blocks.ExistElement(blockFilename))
                {
                    AcadBlockReferenceClass tempBlockRef = Application.ActiveDocument.ModelSpace.
                                InsertBlock(insPoint, externalBlockPath, 1, 1, 1, 0);
                    tempBlockRef.Delete();
                }
            }
        }
    }
}
