// Stand-in for the game engine's runtime (the engine itself is not rebuilt): scene objects, script
// messages, prefabs, scenes, input and the frame loop, driven by a host program or a test instead of
// the engine's player. Only this class is the host's side; nothing here renders.
using System;
using System.Collections;
using System.Collections.Generic;
using System.Linq;
using System.Reflection;

namespace UnityEngine
{
    public static class EngineHost
    {
        internal static bool prefabMode;
        internal static readonly List<GameObject> objects = new List<GameObject>();
        private static readonly List<MonoBehaviour> behaviours = new List<MonoBehaviour>();
        private static readonly HashSet<Object> toDestroy = new HashSet<Object>();
        private static readonly List<Routine> routines = new List<Routine>();
        private static readonly Dictionary<string, Action> scenes = new Dictionary<string, Action>();
        private static readonly Dictionary<string, GameObject> prefabs = new Dictionary<string, GameObject>();
        private static readonly Dictionary<string, Material> materials = new Dictionary<string, Material>();
        private static Collider lastOver;
        private static string sceneToLoad;
        private static int frame;

        /// <summary>Exceptions thrown by script messages, with the script and message names.</summary>
        public static readonly List<string> Exceptions = new List<string>();
        /// <summary>Lines written by Debug.Log.</summary>
        public static readonly List<string> LogLines = new List<string>();
        /// <summary>The collider the pointer is over, or null.</summary>
        public static Collider PointerOver;
        public static string ActiveScene { get; private set; }

        private class Routine
        {
            public MonoBehaviour owner;
            public IEnumerator body;
            public float wait;
            public int frame;
        }

        public static void Reset()
        {
            objects.Clear();
            behaviours.Clear();
            toDestroy.Clear();
            routines.Clear();
            scenes.Clear();
            prefabs.Clear();
            materials.Clear();
            Exceptions.Clear();
            LogLines.Clear();
            Input.held.Clear();
            Input.before.Clear();
            Input.axes.Clear();
            Input.mousePosition = Vector3.zero;
            PointerOver = lastOver = null;
            sceneToLoad = ActiveScene = null;
            Time.deltaTime = 1f / 60f;
            SetScreen(1280, 720);
        }

        public static void RegisterScene(string name, Action builder) { scenes[name] = builder; }
        public static void RegisterMaterial(string name) { materials[name] = new Material { name = name }; }

        /// <summary>Builds a prefab outside the scene: no messages, not found, kept across scenes.</summary>
        public static GameObject RegisterPrefab(string name, Action<GameObject> build)
        {
            prefabMode = true;
            try
            {
                GameObject go = new GameObject(name);
                build?.Invoke(go);
                prefabs[name] = go;
                return go;
            }
            finally { prefabMode = false; }
        }

        public static void LoadScene(string name)
        {
            foreach (GameObject go in objects.ToList()) Remove(go);
            objects.Clear();
            behaviours.RemoveAll(b => b.destroyed);
            routines.Clear();
            toDestroy.Clear();
            lastOver = PointerOver = null;
            ActiveScene = name;
            scenes[name]();
        }

        public static void SetScreen(int width, int height) { Screen.width = width; Screen.height = height; }
        public static void SetKey(KeyCode key, bool held) { if (held) Input.held.Add(key); else Input.held.Remove(key); }
        public static void SetMouseButton(int button, bool held) { SetKey(KeyCode.Mouse0 + button, held); }
        public static void SetAxis(string name, float value) { Input.axes[name] = value; }
        public static void SetMousePosition(float x, float y) { Input.mousePosition = new Vector3(x, y, 0); }

        /// <summary>Points at the first collider of the object (null for none).</summary>
        public static void Over(GameObject go) { PointerOver = go?.GetComponent<Collider>(); }

        /// <summary>One frame: Starts, mouse messages, Updates, coroutines, destroys, scene load.</summary>
        public static void Step()
        {
            foreach (MonoBehaviour b in behaviours.ToList()) if (Live(b)) EnsureStarted(b);
            Collider over = Pointer();
            if (!ReferenceEquals(over, lastOver))
            {
                if (lastOver != null) SendAll(lastOver.gameObject, "OnMouseExit");
                if (over != null) SendAll(over.gameObject, "OnMouseEnter");
                lastOver = over;
            }
            if (over != null)
            {
                SendAll(over.gameObject, "OnMouseOver");
                // Only OnMouseEnter, OnMouseOver, OnMouseExit and OnMouseDown are sent here, while
                // Unity also sends OnMouseUp, OnMouseUpAsButton and OnMouseDrag.
                if (Input.GetMouseButtonDown(0)) SendAll(over.gameObject, "OnMouseDown");
            }
            foreach (MonoBehaviour b in behaviours.ToList())
                if (Live(b))
                {
                    EnsureStarted(b);
                    Send(b, "Update");
                }
            foreach (Routine r in routines.ToList())
            {
                if (r.owner == null) { routines.Remove(r); continue; }
                if (r.frame == frame) continue;
                r.wait -= Time.deltaTime;
                if (r.wait <= 0) Resume(r);
            }
            foreach (Object o in toDestroy.ToList()) Remove(o);
            toDestroy.Clear();
            behaviours.RemoveAll(b => b.destroyed);
            objects.RemoveAll(o => o.destroyed);
            Input.before.Clear();
            Input.before.UnionWith(Input.held);
            frame++;
            if (sceneToLoad != null)
            {
                string name = sceneToLoad;
                sceneToLoad = null;
                LoadScene(name);
            }
        }

        internal static Collider Pointer()
        {
            Collider c = PointerOver;
            return c != null && c.enabled && c.gameObject.inScene && c.gameObject.activeInHierarchy ? c : null;
        }

        internal static Camera MainCamera()
        {
            foreach (GameObject go in objects)
                if (!go.destroyed && go.tag == "MainCamera" && go.activeInHierarchy)
                {
                    Camera c = go.GetComponent<Camera>();
                    if (c != null && c.enabled) return c;
                }
            return null;
        }

        internal static void RequestScene(string name) { sceneToLoad = name; }

        internal static T Load<T>(string path) where T : Object
        {
            if (typeof(T) == typeof(Material)) return materials.TryGetValue(path, out Material m) ? (T)(Object)m : null;
            if (!prefabs.TryGetValue(path, out GameObject go)) return null;
            return typeof(T) == typeof(GameObject) ? (T)(Object)go : go.GetComponent<T>();
        }

        private static bool Live(MonoBehaviour b) => !b.destroyed && b.awoken && b.enabled && b.gameObject.activeInHierarchy;

        private static void EnsureStarted(MonoBehaviour b)
        {
            if (b.started) return;
            b.started = true;
            Send(b, "Start");
        }

        private static void SendAll(GameObject go, string message)
        {
            foreach (Component c in go.components.ToList())
                if (c is MonoBehaviour b && Live(b))
                {
                    EnsureStarted(b);
                    Send(b, message);
                }
        }

        private static readonly Dictionary<(Type, string), MethodInfo> methods = new Dictionary<(Type, string), MethodInfo>();

        private static void Send(MonoBehaviour b, string message)
        {
            Type t = b.GetType();
            if (!methods.TryGetValue((t, message), out MethodInfo m))
            {
                for (Type x = t; m == null && x != typeof(MonoBehaviour); x = x.BaseType)
                    m = x.GetMethod(message, BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.DeclaredOnly, null, Type.EmptyTypes, null);
                methods[(t, message)] = m;
            }
            if (m == null) return;
            try { m.Invoke(b, null); }
            catch (TargetInvocationException e) { Report(t.Name + "." + message, e.InnerException); }
        }

        private static void Report(string where, Exception e)
        {
            string text = where + ": " + e;
            Exceptions.Add(text);
            Console.Error.WriteLine(text);
        }

        // Awake (with the scene's blank placeholders) and OnEnable for what has become active.
        internal static void Added(Component c)
        {
            if (c is MonoBehaviour b)
            {
                if (c.gameObject.inScene) behaviours.Add(b);
                else Fill(b);
            }
            Activate(c.gameObject);
        }

        internal static void Activate(GameObject go)
        {
            if (go is null || !go.inScene || go.destroyed) return;
            bool active = go.activeInHierarchy;
            foreach (Component c in go.components.ToList())
                if (c is MonoBehaviour b && !b.destroyed)
                {
                    // Becoming inactive sends no OnDisable here, unlike Unity, which calls it.
                    if (!active) { b.wasActive = false; continue; }
                    if (!b.awoken)
                    {
                        Fill(b);
                        b.awoken = true;
                        Send(b, "Awake");
                    }
                    if (!b.wasActive && !b.destroyed)
                    {
                        b.wasActive = true;
                        Send(b, "OnEnable");
                    }
                }
            foreach (Transform t in go.transform.children.ToList()) Activate(t.gameObject);
        }

        private static bool Serialized(FieldInfo f) => f.IsPublic || f.IsDefined(typeof(SerializeField), false);

        // Null engine-object fields get blank placeholders, null lists and arrays become empty.
        private static void Fill(MonoBehaviour b)
        {
            for (Type t = b.GetType(); t != typeof(MonoBehaviour); t = t.BaseType)
                foreach (FieldInfo f in t.GetFields(BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.DeclaredOnly))
                {
                    if (!Serialized(f) || f.IsInitOnly || f.GetValue(b) != null) continue;
                    Type ft = f.FieldType;
                    object v = null;
                    if (ft.IsArray) v = Array.CreateInstance(ft.GetElementType(), 0);
                    else if (ft.IsGenericType && ft.GetGenericTypeDefinition() == typeof(List<>)) v = Activator.CreateInstance(ft);
                    else if (typeof(Object).IsAssignableFrom(ft) && ft.Assembly == typeof(Object).Assembly && !ft.IsAbstract)
                        v = Placeholder(ft, b.gameObject.inScene);
                    if (v != null) f.SetValue(b, v);
                }
        }

        private static Object Placeholder(Type type, bool inScene)
        {
            if (type == typeof(Material) || type == typeof(Sprite) || type == typeof(Mesh)) return (Object)Activator.CreateInstance(type);
            bool mode = prefabMode;
            prefabMode = !inScene;
            GameObject go = new GameObject("placeholder") { placeholder = true };
            prefabMode = mode;
            go.SetActive(false);
            if (type == typeof(GameObject)) return go;
            if (type == typeof(Transform)) return go.transform;
            return go.AddComponent(type);
        }

        internal static void Destroy(Object o)
        {
            if (!(o is null)) toDestroy.Add(o);
        }

        private static void Remove(Object o)
        {
            if (o is GameObject go)
            {
                foreach (Transform t in go.transform.children.ToList()) Remove(t.gameObject);
                go.transform.SetParentLocal(null);
                // Destroying sends neither OnDisable nor OnDestroy here, whereas Unity calls both.
                foreach (Component c in go.components) c.destroyed = true;
                go.destroyed = true;
            }
            else if (o is Component c && !(c is Transform))
            {
                c.destroyed = true;
                c.gameObject?.components.Remove(c);
            }
        }

        internal static object StartCoroutine(MonoBehaviour owner, IEnumerator body)
        {
            Routine r = new Routine { owner = owner, body = body };
            routines.Add(r);
            Resume(r);
            return body;
        }

        private static void Resume(Routine r)
        {
            r.frame = frame;
            bool more;
            try { more = r.body.MoveNext(); }
            catch (Exception e) { Report(r.owner.GetType().Name + ".coroutine", e); more = false; }
            if (!more) { routines.Remove(r); return; }
            // Any yielded value other than WaitForSeconds resumes on the next frame, so yielding a
            // nested coroutine does not wait for it to finish as it does in Unity.
            r.wait = r.body.Current is WaitForSeconds w ? w.seconds : 0;
        }

        // Copies the hierarchy with each component's fields; references inside it point to the copies.
        internal static T Instantiate<T>(T original, Vector3? position, Quaternion? rotation, Transform parent) where T : Object
        {
            GameObject source = original as GameObject ?? (original as Component)?.gameObject;
            Dictionary<Object, Object> map = new Dictionary<Object, Object>();
            GameObject copy = Clone(source, map);
            foreach (KeyValuePair<Object, Object> pair in map.ToList())
                if (pair.Key is Component c && !(c is Transform)) CopyFields(c, (Component)pair.Value, map);
            if (parent != null) copy.transform.SetParentLocal(parent);
            if (position != null) copy.transform.position = position.Value;
            if (rotation != null) copy.transform.rotation = rotation.Value;
            foreach (Object o in map.Values) if (o is MonoBehaviour b) behaviours.Add(b);
            Activate(copy);
            return (T)map[original];
        }

        private static GameObject Clone(GameObject source, Dictionary<Object, Object> map)
        {
            // The copy keeps the source's name, while Unity appends "(Clone)" to the root of an
            // instantiated object.
            GameObject go = new GameObject(source.name) { tag = source.tag };
            if (!source.activeSelf) go.SetActive(false);
            map[source] = go;
            map[source.transform] = go.transform;
            go.transform.localPosition = source.transform.localPosition;
            go.transform.localRotation = source.transform.localRotation;
            go.transform.localScale = source.transform.localScale;
            foreach (Component c in source.components)
                if (!(c is Transform)) map[c] = go.AddRaw(c.GetType());
            foreach (Transform t in source.transform.children)
                Clone(t.gameObject, map).transform.SetParentLocal(go.transform);
            return go;
        }

        private static void CopyFields(Component from, Component to, Dictionary<Object, Object> map)
        {
            for (Type t = from.GetType(); t != typeof(Component) && t != typeof(MonoBehaviour); t = t.BaseType)
                foreach (FieldInfo f in t.GetFields(BindingFlags.Public | BindingFlags.NonPublic | BindingFlags.Instance | BindingFlags.DeclaredOnly))
                    f.SetValue(to, CopyValue(f.GetValue(from), map));
        }

        private static object CopyValue(object v, Dictionary<Object, Object> map)
        {
            if (v is Object o) return map.TryGetValue(o, out Object c) ? c : o;
            if (v is Array a)
            {
                Array copy = Array.CreateInstance(a.GetType().GetElementType(), a.Length);
                for (int i = 0; i < a.Length; i++) copy.SetValue(CopyValue(a.GetValue(i), map), i);
                return copy;
            }
            if (v is IList l && v.GetType().IsGenericType && v.GetType().GetGenericTypeDefinition() == typeof(List<>))
            {
                IList copy = (IList)Activator.CreateInstance(v.GetType());
                foreach (object e in l) copy.Add(CopyValue(e, map));
                return copy;
            }
            return v;
        }
    }
}
