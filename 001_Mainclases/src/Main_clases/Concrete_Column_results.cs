/*
 * Holds one column's design output: a name, Ratio, location and shear steel lists, two message
 * lists and a Tie_distribution whose three zone counts Frame.Get_Tie_Vol multiplies by.
 */
using System;
using System.Collections.Generic;

namespace Main_clases
{
    [Serializable]
    public class Concrete_Column_results
    {
        public string Column_Name;
        public double Ratio;
        public List<double> Location = new List<double>();
        public List<double> Acero_Cortante  = new List<double>();
        public List<string> Warnings = new List<string>();
        public List<string> Errors = new List<string>();
        public Tie_distribution Tie_distribution = new Tie_distribution();
    }
}
