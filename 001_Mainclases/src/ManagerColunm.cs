/*
 * Draws the elevation of the structural column chosen in a dropdown: column and footing outlines,
 * ties, rebar and one box collider per frame. Everything is parented to a single container that is
 * destroyed and rebuilt on each redraw. Start fills the dropdown with frame names for each column
 * and draws the selected one. Setting the static UpdateScene flag asks for a redraw on the next
 * frame. Change copies edited values from whichever panel is open into the column, then redraws.
 * Save writes the whole Data model as JSON to a file.
 */
using System.Collections.Generic;
using UnityEngine;
using UnityEngine.UI;
using System;

using Main_clases;
using static Main_clases.Detailing;
using System.Linq;
using static System.Math;

using System.IO;
using GameDevWare.Serialization;
using UnityEngine.SceneManagement;

public class ManagerColunm : MonoBehaviour
{
    /// <summary>
    /// Set in Awake. SelectCollisionIndex reads the current column through it and writes ind
    /// through it.
    /// </summary>
    public static ManagerColunm instacia;
    public Dropdown dropdown;
    public GameObject line;
    public GameObject lineTie;
    public Structural_Column structural_Column;
    Transform container;
    public int ind;
    public static bool UpdateScene;
    void Awake()
    {
        instacia = this;
        UpdateScene = false;
    }
    private void Start()
    {
        List<string> op = new List<string>();

        foreach (var obj in Data_Static.Structural_Columns)
        {
            // Joins the distinct show names of a column's frames with '-'. Contains is a substring
            // test, so a name already present as text is skipped; for example, C1, C1, C2 gives
            // "C1-C2".
            string ss = "";

            foreach (var item in obj.Uniques)
            {
                int ind = Data_Static.Frames.FindIndex(f => f.Unique == item);
                if (!ss.Contains(Data_Static.Frames[ind].Showname))
                    ss += Data_Static.Frames[ind].Showname + "-";
            }

            // Drops the trailing separator left by the loop.
            if (ss.Substring(ss.Length - 1) == "-")
            {
                ss = ss.Substring(0, ss.Length - 1);
            }
            op.Add(ss);
            ss = "";
        }
        dropdown.AddOptions(op);

        // Estimates a character as 0.6 of font size times pixelsPerUnit and widens the template to
        // fit the longest option. For example, font size 14 at 1 pixel per unit gives 8.4 per
        // character, so a 20-character name needs 168.
        float charWidth = dropdown.itemText.pixelsPerUnit * dropdown.itemText.fontSize * 0.6f;
        if (dropdown.template.rect.width < charWidth * op.Max(n => n.Length))
        {
            dropdown.template.SetSizeWithCurrentAnchors(RectTransform.Axis.Horizontal, charWidth * op.Max(n => n.Length));
        }

        CreateColunm();
    }

    private void Update()
    {
        if (UpdateScene)
        {
            UpdateScene = false;
            CreateColunm();
        }
    }

    void CreateColunm()
    {

        // Destroying the old container removes every line, label and collider from the previous
        // drawing, since all of them are parented to it.
        if (container != null)
        {
            Destroy(container.gameObject);
        }

        // dropdown.value indexes Structural_Columns directly, relying on Start having added the
        // options in the same order.
        structural_Column = Data_Static.Structural_Columns[dropdown.value];

        container = new GameObject("Colunm").transform;

        // The larger of Width and Height is passed as the drawing width to every contour and rebar
        // builder.
        double width = Max(structural_Column.Width, structural_Column.Height);

        CreateLine(structural_Column.ColunmContour(width), false);

        // The tag is set before the new Line's Start runs, so its collider becomes convex and a
        // click opens the footing panel.
        CreateLine(structural_Column.ZapataContour(width), false).tag = "Zapata";

        CreateTie();

        CreateLine(structural_Column.CreateRebarR(width), Resources.Load<Material>("Materials/Lines blue"));
        CreateLine(structural_Column.CreateRebarL(width), Resources.Load<Material>("Materials/Lines blue"));

        CreateCollider(structural_Column);

        // Each redraw hides both edit panels when they exist.
        if (ColunmUI.instancia != null)
        {
            ColunmUI.instancia.container.SetActive(false);
        }

        if (ZapataUI.instancia != null)
        {
            ZapataUI.instancia.container.SetActive(false);
        }
    }

    /// <summary>
    /// Line overloads instantiate the line or lineTie prefab at this object's position, copy the
    /// points in and parent the result to the container. They differ only in whether they also set
    /// the material and blockSelect.
    /// </summary>
    void CreateLine(List<Points> points)
    {
        Line l = Instantiate(line, transform.position, Quaternion.identity).GetComponent<Line>();

        l.points.AddRange(points.ConvertAll(p => (Vector2)p));

        l.transform.SetParent(container);
    }

    void CreateLine(List<Points> points, Material material)
    {
        Line l = Instantiate(line, transform.position, Quaternion.identity).GetComponent<Line>();

        l.points.AddRange(points.ConvertAll(p => (Vector2)p));

        l.blockSelect = false;

        l.material = material;

        l.transform.SetParent(container);
    }

    Transform CreateLine(List<Points> points, bool select)
    {
        Line l = Instantiate(line, transform.position, Quaternion.identity).GetComponent<Line>();

        l.points.AddRange(points.ConvertAll(p => (Vector2)p));

        // Passing false blocks selection. In CreateColunm only the rebar lines, drawn through the
        // Material overload, stay clickable.
        l.blockSelect = !select;

        l.transform.SetParent(container);

        return l.transform;
    }

    void CreateLine(Vector2 p1, Vector2 p2, Material material)
    {
        Line l = Instantiate(lineTie, transform.position, Quaternion.identity).GetComponent<Line>();
        l.material = material;
        l.points.Add(p1);
        l.points.Add(p2);

        l.transform.SetParent(container);
    }

    void CreateLine(Vector2 p1, Vector2 p2, bool select, Material material)
    {
        Line l = Instantiate(lineTie, transform.position, Quaternion.identity).GetComponent<Line>();
        l.material = material;
        l.points.Add(p1);
        l.points.Add(p2);

        l.blockSelect = !select;

        l.transform.SetParent(container);
    }

    /// <summary>
    /// Adds one box collider per frame of the column, centred between the frame's end points. Each
    /// carries its index i so a click can find the frame in Uniques.
    /// </summary>
    void CreateCollider(Structural_Column sc)
    {
        for (int i = 0; i < sc.Uniques.Count; i++)
        {
            int i1 = Data_Static.Frames.FindIndex(f => f.Unique == sc.Uniques[i]);
            int p1 = Points.Get_detailing_point_ind(Data_Static.Frames[i1].P1);
            int p2 = Points.Get_detailing_point_ind(Data_Static.Frames[i1].P2);

            Points po1 = new Points(Data_Static.points[p1].PsX, Data_Static.points[p1].PsZ, true);
            Points po2 = new Points(Data_Static.points[p2].PsX, Data_Static.points[p2].PsZ, true);
            Transform collider = new GameObject("Collision(" + i + ")").transform;
            collider.gameObject.AddComponent<BoxCollider>();
            collider.gameObject.AddComponent<SelectCollisionIndex>().index = i;
            // Centered on the column axis, halfway between the two end points of the segment.
            collider.position = new Points(0, (po1.PsY + po2.PsY) / 2, true);

            // The box height equals the segment length; for example, end points 3 units apart give
            // a 1 × 3 box.
            collider.localScale = new Vector2(1, Vector3.Distance(po1, po2));

            collider.SetParent(container);
        }
    }

    public void Change()
    {
        // The open panel decides what is applied. If both are active, the column panel takes
        // precedence.
        if (ColunmUI.instancia.container.activeSelf)
        {

            // ind is the collider index last clicked in SelectCollisionIndex, selecting which
            // frame of the column receives the new tie values.
            structural_Column.Change_ties(ColunmUI.instancia.s1, ColunmUI.instancia.s2, ColunmUI.instancia.s3, ColunmUI.instancia.l1, ColunmUI.instancia.l3, ind);

        }
        else if (ZapataUI.instancia.container.activeSelf)
        {
            structural_Column.Df = ZapataUI.instancia.Df;
            structural_Column.B = ZapataUI.instancia.B;
            structural_Column.L = ZapataUI.instancia.L;
            structural_Column.Esp = ZapataUI.instancia.Esp;
            structural_Column.Width = ZapataUI.instancia.width;
            structural_Column.Update_ties(0);

        }

        CreateColunm();
    }
    public void CreateTie()
    {
        for (int i = 0; i < structural_Column.Uniques.Count; i++)
        {
            int i1 = Data_Static.Frames.FindIndex(f => f.Unique == structural_Column.Uniques[i]);
            // Half the larger dimension, so ties span from -width + cover to width - cover. For
            // example, a 0.4 column with cover 0.04 gives ties from -0.16 to 0.16.
            double width = System.Math.Max(structural_Column.Width, structural_Column.Height);



            width /= 2;

            int p1 = Points.Get_detailing_point_ind(Data_Static.Frames[i1].P1);
            // Only the first frame is shifted down by Df; the others keep their own elevation.
            Vector2 up = new Points(0, (i == 0 ? structural_Column.Df : 0), true);

            for (int i2 = 0; i2 < Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos.Count; i2++)
            {

                // Ties are coloured by zone. The first quantity1 positions, and those from
                // quantity1 + quantity2 on, use "Lines morado"; the positions in between use
                // "Lines red". For example, with quantity1 = 5 and quantity2 = 8, indices 0–4 and
                // 13 onward use "Lines morado" and 5–12 use "Lines red".
                if (i2 < Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.quantity1)
                {
                    // Each tie is a horizontal segment at the frame's start elevation PsZ plus
                    // Tie_Pos[i2], all passed as unselectable.
                    CreateLine(
                    -up + new Points(-width + structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    -up + new Points(width - structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    false,
                    Resources.Load<Material>("Materials/Lines morado"));
                }
                else if (i2 < Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.quantity1 + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.quantity2)
                {
                    CreateLine(
                    -up + new Points(-width + structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    -up + new Points(width - structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    false,
                    Resources.Load<Material>("Materials/Lines red"));
                }
                else
                {
                    CreateLine(
                    -up + new Points(-width + structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    -up + new Points(width - structural_Column.cover, Data_Static.points[p1].PsZ + Data_Static.Frames[i1].Concrete_Column_Results.Tie_distribution.Tie_Pos[i2], true),
                    false,
                    Resources.Load<Material>("Materials/Lines morado"));
                }
            }


        }

    }

    public void LoadScene(string name)
    {
        SceneManager.LoadScene(name);
    }

    public void CreateText(Vector2 post, string text)
    {
        // Loads the "TextMesMedida" prefab on every call and parents the label to the container,
        // so the next redraw removes it.
        Instantiate(Resources.Load<TextMesh>("TextMesMedida"), post, Quaternion.identity, container).text = text;
    }

    public void Save()
    {
        // Serializes with GameDevWare Json and writes to "Save.JZ", a relative path resolved
        // against the current directory, replacing any earlier file.
        string JSONpath = Json.SerializeToString<Data>(Data_Static);
        File.WriteAllText("Save.JZ", JSONpath);
    }

}
