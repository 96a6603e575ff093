using System;
using System.IO;
using Main_clases;
using Xunit;

[assembly: CollectionBehavior(DisableTestParallelization = true)]

namespace Mainclases.Tests
{
    /// <summary>
    /// Gives each test a fresh working directory holding a copy of the shipped Config/Configuracion.cfg,
    /// and fresh static model state read from it.
    /// </summary>
    public static class Workspace
    {
        public static string Reset()
        {
            string dir = Path.Combine(Path.GetTempPath(), "mainclases-tests");
            if (Directory.Exists(dir)) Directory.Delete(dir, true);
            Directory.CreateDirectory(Path.Combine(dir, "Config"));
            File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Config", "Configuracion.cfg"), Path.Combine(dir, "Config", "Configuracion.cfg"));
            Environment.CurrentDirectory = dir;
            Detailing.Parameters = new UserParameters(true);
            Detailing.configuration = new Configuration();
            Detailing.Read_config();
            Detailing.Data_Static = new Data();
            Detailing.Save_dir = Path.Combine(dir, "Model.EDXF");
            return dir;
        }
    }
}
