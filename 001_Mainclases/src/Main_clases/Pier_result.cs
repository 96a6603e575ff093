/*
 * Plain serializable records for pier data. Area_obj_Data holds one area object's points,
 * thickness, design orientation and the names of its pier and property. Pier_result holds one
 * pier's overall design values plus one Pier_leg_result per leg. Each leg record carries
 * thickness, shear, ratio, left and right BZone values, warning and error text, and two points. No
 * member computes anything, and list fields start empty rather than null.
 */
using System.Collections.Generic;

namespace Main_clases
{
    [System.Serializable]
    public class Area_obj_Data
    {
        public int DesignOrientation;
        public string unique;
        public double thickness;
        public string pier;
        public string prop;
        public List<Points> points = new List<Points>();
        public Area_obj_Data()
        {

        }
        
    }

    [System.Serializable]
    public  class Pier_result                   // clase con la informacion resultante de análisis del pier
    {
        public string Pier_name;
        public string DesignType;
        public string PierSec;
        public string EdgeBar;
        public string EndBar;
        public double BarSpacing;
        public double DCRatio;
        public double ShearAv;
        /// <summary>
        /// Nothing here links the entries of PierLegs to the pier-level DCRatio or ShearAv; callers
        /// fill both.
        /// </summary>
        public List<Pier_leg_result> PierLegs = new List<Pier_leg_result>();
        public Pier_result()
        {
        }
    }

    [System.Serializable]
    public class Pier_leg_result             //clase con la informacion resultante de analisis de cada pier leg
    {
        public double Thickness;
        public string PierLeg;
        public double ShearAv;
        public double DCRatio;
        public double BZoneL;
        public double BZoneR;
        public string warning;
        public string errors;

        public Points p1;
        public Points p2;

        public Pier_leg_result() 
        { 
        }
    }

}
