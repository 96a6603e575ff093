/*
 * Holds one beam's design output as public fields: a name, number lists for top and bottom area,
 * location, torsion longitudinal steel and shear steel, and two message lists, each list created
 * empty.
 */
using System;
using System.Collections.Generic;

namespace Main_clases
{
    [Serializable]
    public class Concrete_Beam_results
    {
        public string Beam_Name;
        public List<double> TopArea = new List<double>();
        public List<double> BotArea  = new List<double>();
        public List<double> Location = new List<double>();
        public List<double> Acero_long_torsion = new List<double>();
        public List<double> Acero_cortante = new List<double>();
        public List<string> Warnings = new List<string>();
        public List<string> Errors = new List<string>();
    }
}
