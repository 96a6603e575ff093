/*
 * Wraps a dynamically typed group object held in acadLinkBase, which the constructor sets and
 * every member then uses. Properties pass assignments straight to the linked object, and only Name
 * and Count read back from it. AppendItems converts the program's entity wrappers before passing
 * them on, while Item wraps each returned entity again.
 */
using System;
using System.Collections.Generic;
using TestCoreDrawer.AutoCAD.Enums;

namespace TestCoreDrawer.AutoCAD.Tables
{
    public class AcadGroupClass : AcadObjectClass
    {
        /// <summary>
        /// The argument is stored unchecked, and because it is dynamic, member names are resolved
        /// only when each member runs.
        /// </summary>
        public AcadGroupClass(dynamic acadLinkedVar) : base()
        {
            acadLinkBase = acadLinkedVar;

        }


        

        public virtual AcColor color
        {
            set
            {
                acadLinkBase.color = value;
            }
        }

       

        /// <summary>
        /// The count is read from the linked object on each access rather than cached.
        /// </summary>
        public virtual int Count => acadLinkBase.Count;

      

        public string Layer
        {
            set
            {
                acadLinkBase.Layer = value;
            }
        }

        

        public string Linetype
        {
            set
            {
                acadLinkBase.Linetype = value;
            }
        }

        

        public double LineTypeScale
        {
            set
            {
                acadLinkBase.LineTypeScale = value;
            }
        }

       

        public ACAD_LWEIGHT Lineweight
        {
            set
            {
                acadLinkBase.Lineweight = value;
            }
        }

        

        public virtual string Material
        {
            set
            {
                acadLinkBase.Material = value;
            }
        }

       

        public string Name
        {
            get
            {
                return acadLinkBase.Name;
            }
            set
            {
                acadLinkBase.Name = value;
            }
        }

      

        public string PlotStyleName
        {
            set
            {
                acadLinkBase.PlotStyleName = value;
            }
        }

        

        public virtual bool Visible
        {
            set
            {
                acadLinkBase.Visible = value;
            }
        }

      

        /// <summary>
        /// One wrapper or a list of wrappers is turned into an array of the program's entities;
        /// anything else is passed through untouched.
        /// </summary>
        public virtual void AppendItems(object Objects)
        {
            // A single entity is put in a one-element list so that the next step converts it like
            // any other list.
            if (Objects is AcadEntityClass one) Objects = new List<AcadEntityClass> { one };
            // Any list, including one built above, is replaced by the Entities of a new
            // AcadEntityArray before the linked call.
            if (Objects is List<AcadEntityClass> list) Objects = new AcadEntityArray(list).Entities;
            acadLinkBase.AppendItems(Objects);
            
           
        }

        public virtual void Highlight(bool HighlightFlag)
        {
            acadLinkBase.Highlight(HighlightFlag);
        }

        

        public virtual AcadEntityClass Item(int index)
        {
            // Each call builds a new AcadEntityClass, so two calls for the same index return
            // distinct wrappers.
            return new AcadEntityClass(acadLinkBase.Item(index));
        }

      

        public virtual void RemoveItems(Object Objects)
        {
            // Objects is passed on as given, without the conversion AppendItems applies, so
            // callers must supply a form the linked object accepts.
            acadLinkBase.RemoveItems(Objects);
        }

       

        public virtual void Update()
        {
            acadLinkBase.Update();
        }
    }
}
