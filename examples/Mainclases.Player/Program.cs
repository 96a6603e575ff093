using System;
using System.Threading;
using UnityEngine;

namespace Mainclases.Player
{
    /// <summary>
    /// The engine host's part for part 001: registers the screens, loads "FrameSections" (which reads
    /// the command line, connects the pipes and loads the model) and runs the frame loop.
    /// </summary>
    public static class Program
    {
        public static void Main(string[] args)
        {
            EngineHost.Reset();
            Screens.Register();
            EngineHost.LoadScene("FrameSections");
            while (true)
            {
                EngineHost.Step();
                Thread.Sleep(16);
            }
        }
    }
}
