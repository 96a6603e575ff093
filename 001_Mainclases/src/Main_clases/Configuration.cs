/*
 * Holds the program's shared state in static fields of Detailing and loads it from JSON. Read_Data
 * fills Data_Static from a given path. Read_Parameters loads Config/parametros.json, or writes the
 * current parameters there. Read_config replaces the Configuration when Config/Configuracion.cfg
 * exists. Configuration carries counters, recent files, rebars and a Units table, and Units
 * converts values between the internal metres, tons and degrees and each named quantity's display
 * units. The index-based converters always read Detailing.configuration.Units, so until its Items
 * are set (for example by RestoreDefault) they return their input unchanged.
 */
using Newtonsoft.Json;
using System;
using System.Collections.Generic;
using System.ComponentModel;

namespace Main_clases
{
    /// <summary>
    /// Every member of Detailing is static, so all callers share one copy of the loaded data,
    /// parameters and configuration.
    /// </summary>
    [Serializable]
    public class Detailing
    {
        /// <summary>
        /// Stays null until Read_Data succeeds.
        /// </summary>
        public static Data Data_Static = null;
        /// <summary>
        /// Starts as a default Configuration whose Units is null. Read_config may replace it, and
        /// the index-based converters in Units read their unit list from it.
        /// </summary>
        public static Configuration configuration = new Configuration();
        /// <summary>
        /// Kept when no valid parametros.json is read, and serialized as the replacement file by
        /// Read_Parameters.
        /// </summary>
        public static UserParameters Parameters = new UserParameters(true);
        public static bool delete_existing = true;
        public static bool update_existing = true;
        public static string Save_dir = "";

        /// <summary>
        /// Reads the whole file at dir and deserializes it with Json.NET. A missing file or invalid
        /// JSON throws to the caller before the assignment, so Data_Static keeps its previous
        /// value.
        /// </summary>
        public static void Read_Data(string dir)
        {
            System.IO.StreamReader file = new System.IO.StreamReader(dir);
            Data_Static = JsonConvert.DeserializeObject<Data>(file.ReadToEnd());
            file.Close();
        }

        /// <summary>
        /// Lee los parametros del programa, configurado por el usuario
        /// si el archivo no existe crea toma los valores predeterminados
        /// </summary>
        public static void Read_Parameters()
        {
            //lee los datos desde el archivo, si el archivo no existe
            //genera saca los datos predeterminados del programa y los guarda en el archivo
            if (System.IO.File.Exists(System.IO.Path.Combine("Config", "parametros.json")))
            {
                // Any failure while opening or parsing lands in the catch, which replaces the file
                // with the in-memory Parameters. Those are the defaults unless an earlier call
                // already loaded values.
                try
                {
                    System.IO.StreamReader file = new System.IO.StreamReader(System.IO.Path.Combine("Config", "parametros.json"));
                    Parameters = JsonConvert.DeserializeObject<UserParameters>(file.ReadToEnd());
                    file.Close();
                }
                catch
                {
                    System.IO.File.Delete(System.IO.Path.Combine("Config", "parametros.json"));
                    // The replacement is written with GameDevWare's serializer, although the try
                    // block reads the file back with Json.NET.
                    string newconfig = GameDevWare.Serialization.Json.SerializeToString(Parameters);
                    System.IO.File.WriteAllText(System.IO.Path.Combine("Config", "parametros.json"), newconfig);
                }
            }
            else
            {
                // The path is relative to the process working directory, and File.WriteAllText
                // throws if the Config directory is not already there.
                string newconfig = GameDevWare.Serialization.Json.SerializeToString(Parameters);
                System.IO.File.WriteAllText(System.IO.Path.Combine("Config", "parametros.json"), newconfig);
            }

        }

        /// <summary>
        /// Replaces configuration only when the file exists; otherwise the default stays, including
        /// its null Units. Read or parse errors are not caught here.
        /// </summary>
        public static void Read_config()
        {
            if (System.IO.File.Exists(System.IO.Path.Combine("Config", "Configuracion.cfg")))
            {
                System.IO.StreamReader file = new System.IO.StreamReader(System.IO.Path.Combine("Config", "Configuracion.cfg"));
                configuration = JsonConvert.DeserializeObject<Configuration>(file.ReadToEnd());
                file.Close();
            }
        }
    }

    /// <summary>
    /// Persisted settings and usage counters, filled from Configuracion.cfg by Read_config.
    /// </summary>
    public class Configuration
    {
        public System.Version version = new System.Version("20.0.0");
        public string units = "Mts";
        public bool loged = false;
        public long jz = 1609459199000;
        public int models_extracted = 0;
        public int files_opened = 0;
        public int plans_exported = 0;
        public int excel_exported = 0;
        public string username = "";
        public string password = "";
        /// <summary>
        /// Entries count as duplicates when their FileUrl matches (see RecentFiles.Equals).
        /// </summary>
        public List<RecentFiles> recentFiles = new List<RecentFiles>();
        public List<ZENLELIX_Rebar> rebars = new List<ZENLELIX_Rebar>();
        /// <summary>
        /// Has no initializer, so it is null until deserialized or assigned. The index-based
        /// conversions then hit an exception, catch it and return their input unchanged.
        /// </summary>
        public Units Units;
    }

    /// <summary>
    /// One recent-file entry built from a full path.
    /// </summary>
    public class RecentFiles : IEquatable<RecentFiles>, ICloneable
    {
        public string FileUrl;
        public string FileName;
        public string FileFecha;
        public string Program_Use;

        public RecentFiles() { }
        public RecentFiles(string url)
        {
            FileUrl = url;
            // Keeps the text after the last backslash, so "dir\\plan.EDXF" gives "plan.EDXF". With
            // no backslash, LastIndexOf gives -1 and the whole string is kept.
            FileName = url.Substring(url.LastIndexOf('\\') + 1);
            // Today's date is stored as text in the current culture's short format.
            FileFecha = DateTime.Today.ToShortDateString();

            // The test is case-sensitive on the last four characters, so "plan.edxf" leaves
            // Program_Use null. A url shorter than four characters makes Substring throw.
            if (url.Substring(url.Length - 4) == "EDXF")
            {
                Program_Use = "Detailing";
            }
        }

        /// <summary>
        /// Identity is the URL alone: List&lt;RecentFiles&gt;.Contains, IndexOf and Remove use this
        /// method, so two entries for the same path with different dates count as equal.
        /// </summary>
        public bool Equals(RecentFiles recent)
        {
            return this.FileUrl == recent.FileUrl;
        }

        /// <summary>
        /// Shallow copy. Every field is a string, so reassigning a field on the copy leaves the
        /// original as it was.
        /// </summary>
        public object Clone()
        {
            return this.MemberwiseClone();
        }


    }

    /// <summary>
    /// Table of named quantities with their chosen display units, plus conversions both ways
    /// between display units and internal metres, tons and degrees.
    /// </summary>
    public class Units
    {
        public List<Unit> Items = new List<Unit>();
        public double ZeroTolerance = 0.0001;

        public Units() { }

        /// <summary>
        /// Rebuilds eleven entries in a fixed order. ZapataUI and ValidateInput address units by
        /// position (ZapataUI uses 0), so reordering or inserting entries changes which unit those
        /// indexes reach.
        /// </summary>
        public void RestoreDefault()
        {
            Items = new List<Unit>();
            Items.Add(new Unit("Lenght", ULenght.M, 1));
            Items.Add(new Unit("Area", ULenght.M, 2));
            Items.Add(new Unit("Volume", ULenght.M, 3));
            Items.Add(new Unit("Force", UForce.T, 1));
            Items.Add(new Unit("Force/Lenght", ULenght.M, UForce.T, UTypes.FdL, 1));
            Items.Add(new Unit("Force/Area", ULenght.M, UForce.T, UTypes.FdL, 2));
            Items.Add(new Unit("Force/Volume", ULenght.M, UForce.T, UTypes.FdL, 3));
            Items.Add(new Unit("Moment", ULenght.M, UForce.T, UTypes.FmL, 1));
            Items.Add(new Unit("Force-Area", ULenght.M, UForce.T, UTypes.FmL, 2));
            Items.Add(new Unit("Angle", UAngle.D, 1));
            Items.Add(new Unit("Lenght/Area", ULenght.M, ULenght.M, 2));
        }

        /// <summary>
        /// Gives the position of the first Unit whose Name matches exactly, or -1 when none does.
        /// </summary>
        public int GetPropertyind(string name)
        {
            int result = Items.FindIndex(delegate (Unit m) { return m.Name == name; });
            if (result != -1)
                return result;
            else
                return -1;
        }

        /// <summary>
        /// Returns null for an unknown name instead of throwing.
        /// </summary>
        public Unit GetProperty(string name)
        {
            int ind = GetPropertyind(name);
            if (ind == -1)
                return null;
            return Items[ind];
        }

        /// <summary>
        /// The name is looked up in this instance's Items, but the int overload reads that position
        /// from Detailing.configuration.Units. An unknown name gives -1, the int overload catches
        /// the bad index, and val comes back unconverted and unrounded.
        /// </summary>
        public double ConvertShowUnits(string name, double val, int round = 3)
        {
            try
            {

                return ConvertShowUnits(GetPropertyind(name), val, round);
            }
            catch
            {
                return val;
            }
        }

        /// <summary>
        /// Same lookup for the reverse direction; an unknown name returns val unchanged.
        /// </summary>
        public double ConvertInternalUnits(string name, double val)
        {
            try
            {
                return ConvertInternalUnits(GetPropertyind(name), val);
            }
            catch
            {
                return val;
            }
        }

        //Forma estática  de convertir
        public static double ConvertShowUnits(ULenght uLenght, int dim, double val)
        {
            // Converts a metre value raised to the power dim: mm and cm multiply by 1000^dim or
            // 100^dim, and inches and feet divide by their metre length to that power. For
            // example, 0.5 m² in mm with dim 2 gives 1000² × 0.5 = 500000, and 1 m in ft gives 1 /
            // 0.3048 ≈ 3.2808.
            switch (uLenght)
            {
                case ULenght.mm: return System.Math.Pow(1000, dim) * val;
                case ULenght.cm: return System.Math.Pow(100, dim) * val;
                case ULenght.M: return val;
                case ULenght.In: return val / System.Math.Pow(0.0254, dim);
                case ULenght.ft: return val / System.Math.Pow(0.3048, dim);
                default: return val;
            }
        }

        //Forma estática  de convertir
        public static double ConvertShowUnits(UForce uForce, int dim, double val)
        {
            // Tons are internal. N and KN multiply by their factor to the power dim, so 2 T shown
            // in KN with dim 1 gives 2 × 9.9640164472819 ≈ 19.928.
            switch (uForce)
            {
                case UForce.N: return System.Math.Pow(9964.0164472819, dim) * val;
                case UForce.KN: return System.Math.Pow(9.9640164472819, dim) * val;
                case UForce.T: return val;
                default: return val;
            }
        }

        //Forma estática  de convertir
        public static double ConvertShowUnits(UAngle uAngle, int dim, double val)
        {
            // Degrees are internal. Radians divide by 57.29577951308232 per power, so 180° with
            // dim 1 gives about 3.14159.
            switch (uAngle)
            {
                case UAngle.D: return val;
                case UAngle.R: return System.Math.Pow(1.0 / 57.29577951308232, dim) * val;
                default: return val;
            }
        }

        //forma dinámica
        public static double ConvertShowUnits(int ind, double val, int round = 3)
        {
            try
            {
                // The unit comes from Detailing.configuration.Units, not from this instance. A
                // null Units, an empty list or an out-of-range index throws here, and the catch
                // returns val untouched.
                Unit unit = Detailing.configuration.Units.Items[ind];
                // UTypes.None matches no case, so val passes through apart from rounding.
                switch (unit.UTypes)
                {
                    case UTypes.L: val = ConvertShowUnits(unit.ULenght, unit.Dimension, val); break;
                    case UTypes.F: val = ConvertShowUnits(unit.UForce, unit.Dimension, val); break;
                    // Converted force is divided by the display size of one length unit to the
                    // power dim: 5 T/M² shown in T and cm with dim 2 gives 5 / 100² = 0.0005.
                    case UTypes.FdL: val = ConvertShowUnits(unit.UForce, 1, val) / ConvertShowUnits(unit.ULenght, unit.Dimension, 1); break;
                    // The force factor multiplies the converted length value: 2 T·M shown in T and
                    // cm with dim 1 gives 1 × 100 × 2 = 200.
                    case UTypes.FmL: val = ConvertShowUnits(unit.UForce, 1, 1) * ConvertShowUnits(unit.ULenght, unit.Dimension, val); break;
                    case UTypes.A: val = ConvertShowUnits(unit.UAngle, unit.Dimension, val); break;
                    // The numerator length is raised to dim and divided by one ULenght2 unit: 3
                    // shown in cm²/M gives 100² × 3 / 1 = 30000.
                    case UTypes.LdL: val = ConvertShowUnits(unit.ULenght, unit.Dimension, val) / ConvertShowUnits(unit.ULenght2, 1, 1); break;
                }

                // A round of -1 skips rounding. Any other value goes to Math.Round, which throws
                // for digits outside 0 to 15; the catch then returns the converted but unrounded
                // val.
                if (round != -1)
                    return System.Math.Round(val, round);
                else return val;
            }
            catch
            {
                return val;
            }
        }

        //Forma de convertir estáticas
        public static double ConvertInternalUnits(ULenght uLenght, int dim, double val)
        {
            // Undoes the display-side length conversion: 500000 in mm with dim 2 gives 0.001² ×
            // 500000 = 0.5 m², and 3.2808 ft gives 3.2808 × 0.3048 ≈ 1.0 m.
            switch (uLenght)
            {
                case ULenght.mm: return System.Math.Pow(1.0 / 1000.0, dim) * val;
                case ULenght.cm: return System.Math.Pow(1.0 / 100.0, dim) * val;
                case ULenght.M: return val;
                case ULenght.In: return val * System.Math.Pow(0.0254, dim);
                case ULenght.ft: return val * System.Math.Pow(0.3048, dim);
                default: return val;
            }
        }

        //Forma de convertir estáticas
        public static double ConvertInternalUnits(UForce uForce, int dim, double val)
        {
            switch (uForce)
            {
                // Display to internal must divide by the same factor the display side multiplies
                // by, or the round trip drifts.
                case UForce.N: return System.Math.Pow(1.0 / 9964.0164472819, dim) * val;
                case UForce.KN: return System.Math.Pow(1.0 / 9.9640164472819, dim) * val;
                case UForce.T: return val;
                default: return val;
            }
        }

        //Forma de convertir estáticas
        public static double ConvertInternalUnits(UAngle uAngle, int dim, double val)
        {

            // Radians multiply by 57.29577951308232 per power, undoing the display-side division,
            // so 3.14159 rad gives about 180°.
            switch (uAngle)
            {
                case UAngle.D: return val;
                case UAngle.R: return System.Math.Pow(57.29577951308232, dim) * val;
                default: return val;
            }
        }

        //forma dinámica
        public static double ConvertInternalUnits(int ind, double val)
        {
            try
            {
                // Same lookup and fallback as the display-side int overload, but no rounding is
                // applied in this direction.
                Unit unit = Detailing.configuration.Units.Items[ind];
                switch (unit.UTypes)
                {
                    case UTypes.L: val = ConvertInternalUnits(unit.ULenght, unit.Dimension, val); break;
                    case UTypes.F: val = ConvertInternalUnits(unit.UForce, unit.Dimension, val); break;
                    // Reverses the FdL example: 0.0005 T/cm² gives 0.0005 / 0.01² = 5 T/M².
                    case UTypes.FdL: val = ConvertInternalUnits(unit.UForce, 1, val) / ConvertInternalUnits(unit.ULenght, unit.Dimension, 1); break;
                    // Reverses the FmL example: 200 T·cm gives 1 × 0.01 × 200 = 2 T·M.
                    case UTypes.FmL: val = ConvertInternalUnits(unit.UForce, 1, 1) * ConvertInternalUnits(unit.ULenght, unit.Dimension, val); break;
                    case UTypes.A: val = ConvertInternalUnits(unit.UAngle, unit.Dimension, val); break;
                    case UTypes.LdL: val = ConvertInternalUnits(unit.ULenght, unit.Dimension, val) / ConvertInternalUnits(unit.ULenght2, 1, 1); break;
                }
                return val;
            }
            catch
            {
                return val;
            }
        }

        //En primer lugar debe declararse un enum con unos nombres determinados, en este caso se ha 
        //creado uno con dos elementos para una propiedad en el combobox. Con el atributo StringValue se pueden
        //asignar a los identificadores del enum cualquier valor
        public enum UAngle
        {
            /// <summary>
            /// StringValue is the short label that Unit.GetUnitsLabel reads. Description is the
            /// name NameEnumConverter shows in a property grid.
            /// </summary>
            [StringValue("°")]
            [System.ComponentModel.Description("Degrees")]
            D = 1,
            [StringValue("Rad")]
            [System.ComponentModel.Description("Radians")]
            R = 2
        }
        /// <summary>
        /// Members start at 1. Unit passes 0 for enum slots its type does not use; 0 matches no
        /// member, so the converters take their default branch and return the value unchanged.
        /// </summary>
        public enum UForce
        {
            [StringValue("N")]
            [System.ComponentModel.Description("Newtons")]
            N = 1,
            [StringValue("KN")]
            [System.ComponentModel.Description("Kilo-Newtons")]
            KN = 2,
            [StringValue("Ton")]
            [System.ComponentModel.Description("Tons")]
            T = 3
        }
        /// <summary>
        /// A new member needs a case in both ConvertShowUnits and ConvertInternalUnits, or its
        /// values pass through unconverted.
        /// </summary>
        public enum ULenght
        {
            [StringValue("M")]
            [System.ComponentModel.Description("Meters")]
            M = 1,
            [StringValue("cm")]
            [System.ComponentModel.Description("Centimeters")]
            cm = 2,
            [StringValue("mm")]
            [System.ComponentModel.Description("Milimeters")]
            mm = 3,
            [StringValue("in")]
            [System.ComponentModel.Description("Inches")]
            In = 4,
            [StringValue("Ft")]
            [System.ComponentModel.Description("Feet")]
            ft = 5

        }

        /// <summary>
        /// Chooses which enum fields of a Unit take part in conversion and labelling; None is
        /// neither converted nor labelled.
        /// </summary>
        public enum UTypes
        {
            [System.ComponentModel.Description("None")]
            None = 0,
            [System.ComponentModel.Description("Lenght")]
            L = 1,
            [System.ComponentModel.Description("Force")]
            F = 2,
            [System.ComponentModel.Description("Force/Lenght")]
            FdL = 3,
            [System.ComponentModel.Description("ForceXLenght")]
            FmL = 4,
            [System.ComponentModel.Description("Angle")]
            A = 5,
            [System.ComponentModel.Description("Lenght/Lenght")]
            LdL = 6
        }

    }

}
