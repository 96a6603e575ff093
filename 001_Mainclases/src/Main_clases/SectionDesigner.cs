/*
 * Serializable data model for section figures. SectionDesigner keeps named column figures, with an
 * angle each, and named pier figures. Each SectionDesignerfigures groups polygons, rectangular and
 * circular bar layouts, bar lines and single bars. The classes only store values: bar data is kept
 * as parallel lists of size names, diameters, areas and counts, and every list starts empty.
 */
using System;
using System.Collections.Generic;
using UnityEngine;
namespace Main_clases 
{
    [System.Serializable]
    public class SectionDesigner
    {
        /// <summary>
        /// Nothing here keeps nameSDcolumn, angleSDcolumn and SDcolumn the same length; pairing
        /// them by index is up to the code that fills them.
        /// </summary>
        public List<string> nameSDcolumn = new List<string>();
        public List<double> angleSDcolumn = new List<double>();
        public List<SectionDesignerfigures> SDcolumn = new List<SectionDesignerfigures>();
        /// <summary>
        /// Pier figures have names but no angle list, unlike columns.
        /// </summary>
        public List<string> nameSDpier = new List<string>();

        public List<SectionDesignerfigures> SDpier = new List<SectionDesignerfigures>();


        public SectionDesigner()
        {

        }
        

    }

    [System.Serializable]
    public class SectionDesignerfigures : System.ICloneable
    {
        public List<SDPoly> polys = new List<SDPoly>();
        public List<SDRectRebar> rectRebars = new List<SDRectRebar>();
        public List<SDCircularRebar> circrebars = new List<SDCircularRebar>();
        public List<SDLineRebar> lineRebars = new List<SDLineRebar>();
        public List<SDRebar> rebars = new List<SDRebar>();

        /// <summary>
        /// MemberwiseClone is shallow: the copy shares all five lists with the original, so adding
        /// a figure to one shows in the other.
        /// </summary>
        public object Clone()
        {
            return MemberwiseClone();
        }
        
    }

    [System.Serializable]
    public class SDPoly
    {
        public List<Points> contorno = new List<Points>();

        public List<string> edgebarsize = new List<string>();
        public List<double> edgebardiam = new List<double>();
        public List<double> edgebararea = new List<double>();
        /// <summary>
        /// Bar counts are stored as double here, while SDCircularRebar and SDLineRebar use int.
        /// </summary>
        public List<double> edgebarnumber = new List<double>();
        public List<double> edgebarcover = new List<double>();
        public List<string> cornerbarsize = new List<string>();
        public List<double> cornerbardiam = new List<double>();
        public List<double> cornerbararea = new List<double>();
        public List<Points> cornerbarpos = new List<Points>();

        public string tiebarsize;
        public double tiearea;
        public double tiediam;


    }

    [System.Serializable]
    public class SDRectRebar 
    {
        public double widht;
        public double height;
        public Points posicion;
        public double rotacion;


        public string tiebarsize;
        public double tiediam;
        public double tiearea;

        public List<string> edgebarsize = new List<string>();
        public List<double> edgebardiam = new List<double>();
        public List<double> edgebararea = new List<double>();
        public List<double> edgebarnumber = new List<double>();
        public List<string> cornerbarsize = new List<string>();
        public List<double> cornerbardiam = new List<double>();
        public List<double> cornerbararea = new List<double>();
        public List<Points> cornerbarpos = new List<Points>();

    }   

    [System.Serializable]
    public class SDCircularRebar 
    {
        public Points posicion;
        public double diametro;

        public double bardiam;
        public double bararea;
        public string barsize;
        public int numberbar;
        public double rotacion;

        public string tiebarsize;
        public double tiediam;
        public double tiearea;
    }

    [System.Serializable]
    public class SDLineRebar 
    {
        public Points p1;
        public Points p2;
        public int barnumber;
        public double bardiam;
        public double bararea;
        public string barsize;
        public bool endbar;
    }

    [System.Serializable]
    public class SDRebar 
    {
        public Points posicion;
        public string barsize;
        public double bardiam;
        public double bararea;
    }

    
}
