using System;
using System.IO;
using System.Linq;
using Main_clases;
using Mainclases.Player;
using UnityEngine;
using Xunit;

namespace Mainclases.Tests
{
    /// <summary>
    /// Starts the player's screens on the engine stand-in as the player does, on a copy of the
    /// shipped sample model, and drives them through the host's controls, pointer and keys.
    /// </summary>
    public static class Play
    {
        public static string Sample => Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "sample", "Model.EDXF");

        public static void Start(string scene = "FrameSections")
        {
            Workspace.Reset();
            File.Copy(Sample, Detailing.Save_dir);
            Detailing.Data_Static = null;
            EngineHost.Reset();
            Screens.Register();
            EngineHost.LoadScene("FrameSections");
            Step();
            if (scene != "FrameSections")
            {
                Screens.Press("LoadScene " + scene);
                Step(2);
            }
        }

        public static void Step(int frames = 1)
        {
            for (int i = 0; i < frames; i++) EngineHost.Step();
            Assert.Empty(EngineHost.Exceptions);
        }

        /// <summary>Holds a key (or mouse button as KeyCode.Mouse0..2) for one frame, then releases it.</summary>
        public static void Tap(KeyCode key)
        {
            EngineHost.SetKey(key, true);
            Step();
            EngineHost.SetKey(key, false);
            Step();
        }

        /// <summary>Left click with the pointer over the object.</summary>
        public static void Click(GameObject go)
        {
            EngineHost.Over(go);
            Tap(KeyCode.Mouse0);
        }

        public static void Press(string name) { Screens.Press(name); Step(); }
        public static void Type(string name, string text) { Screens.Type(name, text); Step(); }
        public static void Pick(string name, int value) { Screens.Pick(name, value); Step(); }

        public static GameObject Find(string name) => GameObject.Find(name);

        public static T[] All<T>(GameObject root) where T : Component =>
            Enumerable.Range(0, root.transform.childCount).Select(i => root.transform.GetChild(i).GetComponent<T>()).Where(c => c != null).ToArray();

        public static UnityEngine.UI.Dropdown Drop(string name) => (UnityEngine.UI.Dropdown)Screens.Controls[name];
    }
}
