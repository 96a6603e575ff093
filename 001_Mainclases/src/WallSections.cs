/*
 * Builds and edits a 2D cross-section view of the frame sections held in Detailing.Data_Static.
 * Bars are drawn as prefab instances, and ties, hooks and the concrete outline as line meshes, all
 * under one container object. Start lists every rectangular, circular and other section in a
 * dropdown, with parallel lists that map each dropdown row back to its typed list. Buttons, key
 * presses and per-frame checks in Update change the stored section data by creating, flipping,
 * re-sizing or deleting ties and hooks. Each change then calls CreateFrameSection, which clears
 * all selection state and redraws the whole section from the data.
 */
using Main_clases;
using System.Collections.Generic;
using UnityEngine;
using UnityEngine.SceneManagement;
using UnityEngine.UI;
using TMPro;
using System.IO;

using GameDevWare.Serialization;



/// <summary>
/// Scene component that owns the section view. Update reads public selection lists and flags (edge
/// selections, index lists, countSelect, createTie, createHookbool) and turns them into data
/// changes. Every change ends in a full redraw, so drawn objects are replaced rather than edited in
/// place.
/// </summary>
public class WallSections : MonoBehaviour
{
    /// <summary>
    /// Set in Awake to the instance that woke last, giving other scripts a static handle to it;
    /// nothing in this class clears it again.
    /// </summary>
    public static WallSections instacia;

    /// <summary>
    /// Parallel to nameSections and to the Wall_Sections options: entry i holds the position of
    /// dropdown row i inside its typed list (Rectangulars, Circular or others). For example, two
    /// rectangular sections and one circular section give [0, 1, 0].
    /// </summary>
    private List<int> index_section = new List<int>();
    /// <summary>
    /// Type code for each dropdown row: 8 for Rectangulars, 9 for Circular, 13 for others. The
    /// example above gives [8, 8, 9], so row 2 resolves to Circular[0]. Every switch in this class
    /// branches on this code before it reads index_section.
    /// </summary>
    private List<int> type_section = new List<int>();
    public TextMeshProUGUI textWarning;
    public List<string> nameStorys = new List<string>();
    public List<string> nameSections = new List<string>();
    /// <summary>
    /// Filled in configuration order and passed to both rebar dropdowns, whose value is then used
    /// as an index into configuration.rebars and stored as Rebar_ind on ties and hooks.
    /// </summary>
    public List<string> nameRebar = new List<string>();


    /// <summary>
    /// Edge-bar prefab instances of the drawn section, sorted by side in CreateEdge. BtnVisibility
    /// reads only their counts. Clrear empties the lists, and the objects themselves go when
    /// WallSection destroys the container.
    /// </summary>
    public List<GameObject> edgeSelect_H_Bot = new List<GameObject>();
    public List<GameObject> edgeSelect_H_Top = new List<GameObject>();
    public List<GameObject> edgeSelect_W_R = new List<GameObject>();
    public List<GameObject> edgeSelect_W_L = new List<GameObject>();
    /// <summary>
    /// Bars of a section drawn from Circ_Rebar. A non-empty list is how Update and BtnVisibility
    /// tell that the shown section uses the circular bar layout.
    /// </summary>
    public List<GameObject> edgeSelectCircle = new List<GameObject>();
    public List<GameObject> edgeSelect = new List<GameObject>();

    /// <summary>
    /// Drawn tie and hook lines in drawing order. Position a equals the index stored on the line's
    /// SelectTie or SelectHook, which is how ResectDiam, Btn_Flip_Click and HoolAngleReload find
    /// the redrawn line after a rebuild.
    /// </summary>
    public List<Transform> counterTieObj = new List<Transform>();
    public List<Transform> counterHookObj = new List<Transform>();
    /// <summary>
    /// Bar-piece index behind each drawn line, parallel to counterTieObj and counterHookObj:
    /// tieIndex[a] indexes tie_Rebar_Rectangulars or Tie_Rebar_circular, and hookIndex[a] indexes
    /// hook_Rebar_s.
    /// </summary>
    List<int> tieIndex = new List<int>();
    List<int> hookIndex = new List<int>();

    /// <summary>
    /// Indices of selected bars that Update passes to the create calls. Update reads [0] and, once
    /// countSelect reaches 2, [1], so the list it picks must already hold that many entries. In
    /// this file these lists are only read and cleared.
    /// </summary>
    public List<int> indexTopBot = new List<int>();
    public List<int> indexBeam = new List<int>();
    public List<int> indexBeamE = new List<int>();
    public List<int> indexRL = new List<int>();
    public List<int> indexCircle = new List<int>();


    /// <summary>
    /// Section dropdown; its value is the row index fed to type_section and index_section by every
    /// redraw and every edit.
    /// </summary>
    public Dropdown Wall_Sections;
    public Dropdown indexRebar;
    /// <summary>
    /// Text fields read by HookAngle with int.Parse, so they must hold whole numbers when a hook
    /// angle is applied.
    /// </summary>
    public InputField angleA;
    public InputField angleB;

    /// <summary>
    /// BtnVisibility sets btnTieHook after a redraw; btnFlip and btnNumeri are set on every frame
    /// in Update from the selected object.
    /// </summary>
    public GameObject btnTieHook;
    public GameObject btnFlip;
    public GameObject btnNumeri;


    [HideInInspector]
    public int indexRebarSelect;
    /// <summary>
    /// Number of selected bars as read by Update: 2 or more triggers ties and two-point hooks, and
    /// 1 triggers a single-bar hook. Clrear resets it to 0.
    /// </summary>
    public int countSelect;
    /// <summary>
    /// Root of everything drawn for the current section. WallSection destroys the previous root and
    /// creates a new one named "Count Section" each time.
    /// </summary>
    Transform countainer;
    /// <summary>
    /// Mode flags: Btn_Tie and Btn_Hook set at most one of them to true, and Clrear turns both off,
    /// so a mode lasts only until the next redraw.
    /// </summary>
    [HideInInspector]
    public bool createTie;
    public bool createHookbool;

    /// <summary>
    /// Tie or hook line currently selected, set by DeselectionObje. Clrear nulls it, and while it
    /// is null WallSection overwrites the rebar dropdown with the first tie's rebar.
    /// </summary>
    public GameObject selectObj;

    /// <summary>
    /// Rebar choice that Default passes to Set_Rect_Rebar_Beam for rectangular sections of type 2.
    /// </summary>
    public Dropdown dropdownBeamRebar;
    public GameObject boxBeanDefaulf;
    /// <summary>
    /// Gate for CreateBeamCorner. It starts true and nothing in this class changes it.
    /// </summary>
    bool chageBeam = true;
    /// <summary>
    /// Registers the static instance in Awake, so it is set before any Start method runs, this one
    /// included.
    /// </summary>
    private void Awake()
    {
        instacia = this;
    }

    /// <summary>
    /// Order matters here. The configuration is loaded if needed before StartFrameSection reads it.
    /// The dropdowns are filled before WallSection(0) draws the first row. BtnVisibility runs last
    /// because it reads the edge lists that drawing fills. With no sections at all, type_section[0]
    /// throws ArgumentOutOfRangeException.
    /// </summary>
    void Start()
    {
        selectObj = null;
        if (Detailing.Data_Static == null)
            Detailing.Read_config();
        StartFrameSection();
        WallSection(0);
        BtnVisibility();

    }
    void Update()
    {
        // G applies the rebar dropdown's current value to the selected tie or hook and redraws the
        // section.
        if (Input.GetKeyDown(KeyCode.G))
        {

            ResectDiam();

        }

        // A left click whose ray hits no collider passes this component's own transform to
        // DeselectionObje, which acts only on transforms held in counterTieObj or counterHookObj.
        if (Input.GetMouseButtonDown(0))
        {
            RaycastHit hit;
            Ray ray = Camera.main.ScreenPointToRay(Input.mousePosition);
            if (!Physics.Raycast(ray, out hit))
            {
                DeselectionObje(transform);
            }
        }

        // Circular layout: a hook needs two selected bars, taken from indexCircle[0] and
        // indexCircle[1]. Each creation ends with CreateFrameSection, whose Clrear resets
        // countSelect and the mode flags, so the same selection is not applied again on later
        // frames.
        if (edgeSelectCircle.Count > 0)
        {
            if (countSelect > 1 && createHookbool)
            {
                CreateHookCirclePoints(Wall_Sections.value, indexCircle[0], indexCircle[1], indexRebar.value);
                CreateFrameSection();

            }
        }
        else
        {
            // Rectangular layout in hook mode. With two or more selections the hook spans the two
            // corners in indexBeamE and indexBeam. With one selection and no beam corner, a
            // single-bar hook is made from indexTopBot if it has an entry, otherwise from indexRL.
            // The redraw after the first branch resets countSelect, so the second branch cannot
            // also fire in the same frame.
            if (createHookbool)
            {
                if (countSelect > 1)
                {
                    CreateHookBeamPoints(Wall_Sections.value, indexBeamE[0], indexBeamE[1], indexBeam[0], indexBeam[1], indexRebar.value);//crea ganchos en la esquina para las vigas
                    CreateFrameSection();


                }

                if (countSelect > 0 && indexBeam.Count == 0)
                {
                    if (indexTopBot.Count > 0)
                    {

                        CreateHookPoints(Wall_Sections.value, indexTopBot[0], indexRebar.value, true);
                    }
                    else
                    {
                        CreateHookPoints(Wall_Sections.value, indexRL[0], indexRebar.value, false);
                    }

                    CreateFrameSection();

                }

            }

        }

        // Tie mode with two selections. The pair comes from indexTopBot when it is non-empty,
        // otherwise from indexRL, and the bool tells CreateTiePoints whether to call Create_Tie_R3
        // or Create_Tie_R2.
        if (countSelect > 1 && createTie)
        {
            if (indexTopBot.Count > 0)
            {

                CreateTiePoints(Wall_Sections.value, indexTopBot[0], indexTopBot[1], indexRebar.value, true);
            }
            else
            {
                CreateTiePoints(Wall_Sections.value, indexRL[0], indexRL[1], indexRebar.value, false);
            }
            CreateFrameSection();

        }



        // GetKey is true on every frame the key is held, so Escape keeps redrawing and clearing
        // the selection for as long as it is down.
        if (Input.GetKey(KeyCode.Escape))
        {
            CreateFrameSection();
        }
        // Flip is offered for a selected tie or hook, and numeri only for a hook. Both buttons
        // hide when nothing is selected or the object's select flag is off. A selected object with
        // neither component leaves both buttons as they were.
        if (selectObj != null)
        {
            if (selectObj.GetComponent<SelectHook>() != null)
            {
                if (selectObj.GetComponent<SelectHook>().select)
                {

                    btnNumeri.SetActive(true);
                    btnFlip.SetActive(true);
                }
                else
                {
                    btnFlip.SetActive(false);
                    btnNumeri.SetActive(false);

                }
            }
            else
            {
                if (selectObj.GetComponent<SelectTie>() != null)
                {
                    if (selectObj.GetComponent<SelectTie>().select)
                    {
                        btnNumeri.SetActive(false);
                        btnFlip.SetActive(true);
                    }
                    else
                    {
                        btnFlip.SetActive(false);
                        btnNumeri.SetActive(false);
                    }

                }
            }
        }
        else
        {
            btnNumeri.SetActive(false);
            btnFlip.SetActive(false);
        }



    }

    /// <summary>
    /// Resets all selection and mode state. It drops references only; the drawn objects are
    /// destroyed with the container in WallSection. It must run before each redraw, because
    /// WallSection appends to counterTieObj, counterHookObj, tieIndex, hookIndex and the edge
    /// lists, and leftover entries would shift every index a drawn line stores.
    /// </summary>
    public void Clrear()
    {
        selectObj = null;
        edgeSelect.Clear();
        edgeSelectCircle.Clear();
        counterTieObj.Clear();
        counterHookObj.Clear();




        createTie = false;
        createHookbool = false;
        countSelect = 0;
        tieIndex.Clear();
        hookIndex.Clear();
        indexRL.Clear();
        indexCircle.Clear();
        indexTopBot.Clear();
        indexBeam.Clear();
        indexBeamE.Clear();

        edgeSelect_H_Bot.Clear();
        edgeSelect_H_Top.Clear();
        edgeSelect_W_R.Clear();
        edgeSelect_W_L.Clear();
    }

    /// <summary>
    /// Builds the section dropdown and the parallel index_section and type_section lists in a fixed
    /// order: rectangular, then circular, then others. It then fills both rebar dropdowns. Every
    /// call appends, so a second call would add duplicate rows; Start calls it once.
    /// </summary>
    void StartFrameSection()
    {
        //Rect
        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Rectangulars.Count; a++)
        {
            nameSections.Add(Detailing.Data_Static.frame_Sections.Rectangulars[a].Name);
            index_section.Add(a);
            type_section.Add(8);//rectangular beam
        }

        //circular
        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Circular.Count; a++)
        {

            nameSections.Add(Detailing.Data_Static.frame_Sections.Circular[a].Name);
            index_section.Add(a);
            type_section.Add(9);//circular beam
        }

        //others
        for (int a = 0; a < Detailing.Data_Static.frame_Sections.others.Count; a++)
        {

            nameSections.Add(Detailing.Data_Static.frame_Sections.others[a].Name);
            index_section.Add(a);
            type_section.Add(13);//others
        }

        //Text Rebar
        for (int a = 0; a < Detailing.configuration.rebars.Count; a++)
        {
            nameRebar.Add(Detailing.configuration.rebars[a].Name);
        }




        Wall_Sections.AddOptions(nameSections);
        // Both rebar dropdowns receive the same list, so their values index configuration.rebars
        // in the same way.
        indexRebar.AddOptions(nameRebar);
        dropdownBeamRebar.AddOptions(nameRebar);
    }

    public void Change_Story()
    {
    }

    /// <summary>
    /// Redraw entry point used after every edit. It clears the selection state, rebuilds the
    /// drawing for the dropdown's section from the data, then recomputes button visibility from the
    /// newly filled edge lists.
    /// </summary>
    public void CreateFrameSection()
    {
        Clrear();
        WallSection(Wall_Sections.value);
        BtnVisibility();
    }
    /// <summary>
    /// Shows the tie/hook button when the drawn edge bars allow a selection; numeri is hidden in
    /// every branch. With equal top and bottom counts, a circular layout or any listed count
    /// pattern shows the button. For example, H_Bot 2, H_Top 2, W_R 0, W_L 0 passes the H_Bot &gt;
    /// 1 &amp;&amp; H_Top &gt; 1 test, while all-zero counts fall through to the final hide. With
    /// unequal top and bottom counts, the button hides only when W_R and W_L each hold exactly one
    /// bar.
    /// </summary>
    public void BtnVisibility()
    {
        if (edgeSelect_H_Top.Count == edgeSelect_H_Bot.Count )
        {
            if (edgeSelectCircle.Count > 0)
            {
                btnTieHook.SetActive(true);
                btnNumeri.SetActive(false);
            }
            else
            {
                if (edgeSelect_W_R.Count > 1 && edgeSelect_W_L.Count >= 1 && edgeSelect_H_Bot.Count >= 1 && edgeSelect_H_Top.Count >= 1)
                {
                    btnTieHook.SetActive(true);
                    btnNumeri.SetActive(false);
                }
                else
                {
                    if (edgeSelect_W_R.Count == 1 && edgeSelect_W_L.Count == 1 && edgeSelect_H_Bot.Count == 1 && edgeSelect_H_Top.Count == 1)
                    {
                        btnTieHook.SetActive(true);
                        btnNumeri.SetActive(false);
                    }
                    else
                    {
                        if (edgeSelect_W_R.Count == 1 && edgeSelect_W_L.Count == 1)
                        {
                            btnTieHook.SetActive(true);
                            btnNumeri.SetActive(false);
                        }
                        else
                        {
                            if (edgeSelect_H_Bot.Count == 1 && edgeSelect_H_Top.Count == 1)
                            {
                                btnTieHook.SetActive(true);
                                btnNumeri.SetActive(false);
                            }
                            else
                            {
                                if (edgeSelect_H_Bot.Count > 1 && edgeSelect_H_Top.Count > 1)
                                {
                                    btnTieHook.SetActive(true);
                                    btnNumeri.SetActive(false);
                                }
                                else
                                {
                                    if (edgeSelect_W_R.Count > 1 && edgeSelect_W_L.Count > 1)
                                    {
                                        btnTieHook.SetActive(true);
                                        btnNumeri.SetActive(false);
                                    }
                                    else
                                    {
                                        btnTieHook.SetActive(false);
                                        btnNumeri.SetActive(false);
                                    }
                                }
                            }
                        }
                    }
                }
            }
        }
        else
        {
            if (edgeSelect_W_R.Count == 1 && edgeSelect_W_L.Count == 1)
            {
                btnTieHook.SetActive(false);
                btnNumeri.SetActive(false);
            }
            else
            {
                if (edgeSelect_W_R.Count > 1 && edgeSelect_W_L.Count > 1)
                {
                    btnTieHook.SetActive(true);
                    btnNumeri.SetActive(false);
                }
                else
                {
                    btnTieHook.SetActive(true);
                    btnNumeri.SetActive(false);
                }
            }
        }
        

    }

    /// <summary>
    /// Enters tie mode and turns hook mode off. Update consumes the mode once enough bars are
    /// selected; Btn_Hook below does the same for hooks.
    /// </summary>
    public void Btn_Tie()
    {
        createTie = true;
        createHookbool = false;
        DeselectionObje(transform);
    }
    public void Btn_Hook()
    {
        createTie = false;
        createHookbool = true;
        DeselectionObje(transform);

    }


    /// <summary>
    /// Draws one section from the data: the bars, the tie and hook lines and the concrete outline,
    /// all under a fresh container, and fits the orthographic camera to it. Tie and hook points are
    /// first collected into vec and vecHook, with their bar-piece indices in tieIndex and
    /// hookIndex. They are turned into lines only after the switch, so entry a of each list
    /// describes the same tie or hook. Type 13 rows draw only an outline, and only when their Type
    /// is not 0.
    /// </summary>
    private void WallSection(int index)
    {
        btnTieHook.SetActive(false);
        btnNumeri.SetActive(false);

        // Destroy takes effect at the end of the frame. The old container's objects, including the
        // selected line, can therefore still be read later in the same frame, and ResectDiam
        // relies on this.
        if (countainer != null)
        {
            Destroy(countainer.gameObject);

        }
        int tieBarIndex;
        int hookBarIndex;
        List<int> indexRebars = new List<int>();
        List<int> indexHook = new List<int>();
        List<List<Vector2>> vec = new List<List<Vector2>>();
        List<List<Vector2>> vecHook = new List<List<Vector2>>();


        // The container is created at the scene root. Bars are parented to it directly, and lines
        // made by CreateLine are moved into it.
        countainer = new GameObject("Count Section").transform;

        bool circular = false;

        #region Warning

        // Cleared first, so a section whose case sets no warning ends up with the label hidden.
        textWarning.text = "";
        #endregion

        // The parameter is a dropdown row; each case below replaces it with the row's position in
        // the typed list.
        int typeSection = type_section[index];


        switch (typeSection)
        {
            // Rectangular section: bars come from Rect_Rebar if it is set, otherwise from
            // Circ_Rebar. The camera size is the larger half-dimension. For example, Width 0.4 and
            // Height 0.6 give max(0.3, 0.2) = 0.3, which the common margin step raises to 0.35.
            case 8:
                #region Rectangular
                index = index_section[index];
                int type = Detailing.Data_Static.frame_Sections.Rectangulars[index].Type;
                // rebar
                if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null)
                {

                    //--- corner
                    CreateRebar(Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Corner_barpos, Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Corner_bar_ind, countainer);

                    // -----edge
                    CreateEdge(Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Edge_barpos, Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Edge_bar_ind, countainer);

                    if (selectObj == null && Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind.Count > 0)
                    {
                        // This only runs when nothing is selected and at least one tie exists. It
                        // preselects the rebar dropdown with the first tie's rebar.
                        indexRebar.value = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind[0]].Rebar_ind;
                    }

                    //=== Tie
                    for (int a = 0; a < Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind.Count; a++)
                    {
                        // vec grows by one list per tie, so vec[a] and tieIndex[a] stay aligned
                        // with the loop counter a. The hook loops keep vecHook and hookIndex
                        // aligned in the same way.
                        vec.Add(new List<Vector2>());
                        List<Points> points_Tie = new List<Points>();

                        // Tie_Flip, Tie_pos and Tie_Angle are indexed by the same a as Tie_ind, so
                        // each must hold at least as many entries as Tie_ind.
                        tieBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_ind[a];
                        points_Tie = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieBarIndex].TiePointsCurve(Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_Flip[a], Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_pos[a], Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Tie_Angle[a]);
                        indexRebars.Add(Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieBarIndex].Rebar_ind);
                        tieIndex.Add(tieBarIndex);
                        foreach (Points value in points_Tie)
                        {
                            Vector2 points = (Vector2)value;
                            vec[a].Add(points);
                        }
                    }

                    // === Hook
                    for (int a = 0; a < Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_ind.Count; a++)
                    {
                        vecHook.Add(new List<Vector2>());
                        List<Points> points_Hook = new List<Points>();

                        hookBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_ind[a];

                        // Hook_flip, Hook_Pos and Hook_Angle need an entry for each entry of
                        // Hook_ind; the angle is narrowed to float for HookPoints.
                        points_Hook = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].HookPoints(Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_flip[a], Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_Pos[a], (float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Hook_Angle[a]);


                        indexHook.Add(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Rebar_ind);
                        hookIndex.Add(hookBarIndex);
                        foreach (Points value in points_Hook)
                        {
                            Vector2 points = (Vector2)value;
                            vecHook[a].Add(points);
                        }
                    }

                }// circular rebar
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                    {

                        // --- Corner

                        CreateRebarCircle(Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Barpos, Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Bar_ind, countainer);

                        if (selectObj == null && Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind.Count > 0)
                        {
                            indexRebar.value = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind[0]].Rebar_ind;
                        }

                        //=== Tie
                        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind.Count; a++)
                        {
                            // Marks the ties as circular pieces, so the drawing loop looks them up
                            // in Tie_Rebar_circular instead of tie_Rebar_Rectangulars. It is set
                            // only when a tie exists; with no ties, vec stays empty and the flag
                            // is never read.
                            circular = true;

                            vec.Add(new List<Vector2>());
                            List<Points> points_Tie = new List<Points>();

                            tieBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_ind[a];
                            // Circular tie curves take only a position, with no flip or angle.
                            points_Tie = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].TiePoints_Curve(Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Tie_pos[a]);
                            indexRebars.Add(Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].Rebar_ind);
                            tieIndex.Add(tieBarIndex);
                            foreach (Points value in points_Tie)
                            {
                                Vector2 points = (Vector2)value;
                                vec[a].Add(points);
                            }
                        }

                        //=== Hook
                        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_ind.Count; a++)
                        {
                            vecHook.Add(new List<Vector2>());
                            List<Points> points_Hook = new List<Points>();

                            hookBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_ind[a];
                            points_Hook = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].HookPoints(Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_flip[a], Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_Pos[a], (float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Hook_Angle[a]);

                            indexHook.Add(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Rebar_ind);
                            hookIndex.Add(hookBarIndex);
                            foreach (Points value in points_Hook)
                            {
                                Vector2 points = (Vector2)value;
                                vecHook[a].Add(points);
                            }
                        }
                    }

                }
                //Trans que ajusta la camara al tamaño de la viga 
                //(del mas alto o mas ancho)
                Camera.main.orthographicSize = Mathf.Max((float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Height / 2, (float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Width / 2);

                //concrete
                ConcreteRetagle((float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Width, (float)Detailing.Data_Static.frame_Sections.Rectangulars[index].Height, countainer);

                //Warning
                textWarning.text = Detailing.Data_Static.frame_Sections.Rectangulars[index].WarningQuantity();
                #endregion
                break;
            case 9:
                #region Circular
                index = index_section[index];

                if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar != null)
                {
                    // --- Corner
                    CreateRebar(Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Corner_barpos, Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Corner_bar_ind, countainer);


                    // -----edge
                    CreateEdge(Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Edge_barpos, Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Edge_bar_ind, countainer);

                    if (selectObj == null && Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind.Count > 0)
                    {
                        indexRebar.value = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind[0]].Rebar_ind;
                    }

                    //=== Tie
                    for (int a = 0; a < Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind.Count; a++)
                    {
                        vec.Add(new List<Vector2>());
                        List<Points> points_Tie = new List<Points>();

                        tieBarIndex = Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_ind[a];
                        points_Tie = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieBarIndex].TiePointsCurve(Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_Flip[a], Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_pos[a], Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Tie_Angle[a]);
                        indexRebars.Add(Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieBarIndex].Rebar_ind);
                        tieIndex.Add(tieBarIndex);
                        foreach (Points value in points_Tie)
                        {
                            Vector2 points = (Vector2)value;
                            vec[a].Add(points);
                        }
                    }

                    //=== Hook
                    for (int a = 0; a < Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_ind.Count; a++)
                    {
                        vecHook.Add(new List<Vector2>());
                        List<Points> points_Hook = new List<Points>();

                        hookBarIndex = Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_ind[a];

                        points_Hook = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].HookPoints(Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_flip[a], Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_Pos[a], (float)Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Hook_Angle[a]);


                        indexHook.Add(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Rebar_ind);
                        hookIndex.Add(hookBarIndex);
                        foreach (Points value in points_Hook)
                        {
                            Vector2 points = (Vector2)value;
                            vecHook[a].Add(points);
                        }
                    }

                }
                else
                {

                    if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                    {

                        // --- Corner

                        CreateRebarCircle(Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Barpos, Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Bar_ind, countainer);
                        if (selectObj == null && Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind.Count > 0)
                        {
                            indexRebar.value = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind[0]].Rebar_ind;
                        }

                        //=== Tie
                        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind.Count; a++)
                        {
                            circular = true;

                            vec.Add(new List<Vector2>());
                            List<Points> points_Tie = new List<Points>();

                            tieBarIndex = Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_ind[a];
                            points_Tie = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].TiePoints_Curve(Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Tie_pos[a]);
                            indexRebars.Add(Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].Rebar_ind);
                            tieIndex.Add(tieBarIndex);
                            foreach (Points value in points_Tie)
                            {
                                Vector2 points = (Vector2)value;
                                vec[a].Add(points);
                            }
                        }

                        //=== Hook
                        for (int a = 0; a < Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_ind.Count; a++)
                        {
                            vecHook.Add(new List<Vector2>());
                            List<Points> points_Hook = new List<Points>();

                            hookBarIndex = Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_ind[a];
                            points_Hook = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].HookPoints(Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_flip[a], Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_Pos[a], (float)Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Hook_Angle[a]);

                            indexHook.Add(Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Rebar_ind);
                            hookIndex.Add(hookBarIndex);
                            foreach (Points value in points_Hook)
                            {
                                Vector2 points = (Vector2)value;
                                vecHook[a].Add(points);
                            }
                        }

                    }

                }//warning
                {
                    // Circular section, for either bar layout: the camera size is the radius. For
                    // example, Diameter 0.5 gives 0.25 before the 0.05 margin.
                    Camera.main.orthographicSize = (float)Detailing.Data_Static.frame_Sections.Circular[index].Diameter / 2;

                    ConcreteCircle((float)Detailing.Data_Static.frame_Sections.Circular[index].Diameter, countainer);
                }
                textWarning.text = Detailing.Data_Static.frame_Sections.Circular[index].WarningQuantity();

                #endregion
                break;

            case 13:
                #region others
                index = index_section[index];
                // Rows with Type 0 draw nothing and leave the camera size from the previous
                // section. Other rows use max(Height, Width) as the camera size, without halving
                // it.
                if (Detailing.Data_Static.frame_Sections.others[index].Type != 0)
                {

                    //Trans que ajusta la camara al tamaño de la viga 
                    //(del mas alto o mas ancho)
                    Camera.main.orthographicSize = Mathf.Max((float)Detailing.Data_Static.frame_Sections.others[index].Height, (float)Detailing.Data_Static.frame_Sections.others[index].Width);

                    //concrete
                    ConcreteRetagle((float)Detailing.Data_Static.frame_Sections.others[index].Width, (float)Detailing.Data_Static.frame_Sections.others[index].Height, countainer);
                }
                #endregion
                break;


        }
        if (textWarning.text == "") { textWarning.gameObject.SetActive(false); } else { textWarning.gameObject.SetActive(true); }

        // Adds a fixed 0.05 to whatever size the section case left, so the outline sits inside the
        // view edge.
        Camera.main.orthographicSize = Camera.main.orthographicSize + .05f;

        #region Tie

        // Each tie becomes a line whose width is its bar diameter from configuration.rebars. The
        // line gets a SelectTie holding index a, which is its position in counterTieObj, and the
        // rebar index it was drawn with. The flip and reload actions later copy that rebar index
        // back into the dropdown.
        for (int a = 0; a < vec.Count; a++)
        {
            float thh;
            if (!circular)
            {

                thh = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieIndex[a]].Rebar_ind].Diam;
            }
            else
            {
                thh = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieIndex[a]].Rebar_ind].Diam;
            }
            Transform L = CreateLine(vec[a], thh);
            counterTieObj.Add(L);
            L.gameObject.AddComponent<SelectTie>().index = a;
            if (!circular)
            {
                L.gameObject.GetComponent<SelectTie>().indexRebar = Detailing.Data_Static.rebars_Pieces.tie_Rebar_Rectangulars[tieIndex[a]].Rebar_ind;
            }
            else
            {
                L.gameObject.GetComponent<SelectTie>().indexRebar = Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieIndex[a]].Rebar_ind;
            }

            L.name = "Tie(" + a + ")";
            L.SetParent(countainer);

        }
        #endregion

        #region Hook
        // Hooks are drawn the same way, always from hook_Rebar_s whatever the layout, with the
        // SelectHook index a matching the line's position in counterHookObj.
        for (int a = 0; a < vecHook.Count; a++)
        {
            float thh;

            thh = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookIndex[a]].Rebar_ind].Diam;

            Transform L = CreateLine(vecHook[a], thh);
            counterHookObj.Add(L);
            L.gameObject.AddComponent<SelectHook>().index = a;
            L.gameObject.GetComponent<SelectHook>().indexRebar = Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookIndex[a]].Rebar_ind; ;
            L.name = "Hook(" + a + ")";
            L.SetParent(countainer);

        }

        #endregion
    }


    //=====Create Corner========
    void CreateRebar(List<Points> cornerPos, List<int> barIndex, Transform countainer)
    {
        // Corner bars: one prefab instance per position, scaled uniformly by the diameter of the
        // matching bar. cornerPos and barIndex are parallel, so barIndex needs at least as many
        // entries. Corners get no IndexSelectEdge, unlike edge and circular bars.
        for (int i = 0; i < cornerPos.Count; i++)
        {

            float diam = (float)Detailing.configuration.rebars[barIndex[i]].Diam;
            GameObject go = Instantiate(Resources.Load<GameObject>("Corner"), cornerPos[i], Quaternion.identity);
            go.name = "Corner [" + i + "]";
            go.transform.localScale = new Vector3(diam, diam, diam);
            go.transform.SetParent(countainer);
        }
    }
    /// <summary>
    /// Edge bars: the outer list holds one group per side, and each group uses one diameter. Group
    /// 0 goes to edgeSelect_W_R, 1 to edgeSelect_H_Bot, 2 to edgeSelect_W_L and 3 to
    /// edgeSelect_H_Top. A fifth or later group is drawn but joins no list and keeps the prefab's
    /// clone name. Names carry the position within the side, for example "Edge H_Top 2".
    /// </summary>
    void CreateEdge(List<List<Points>> edgeBarPos, List<int> edgeBarIndex, Transform countainer)
    {
        for (int h = 0; h < edgeBarPos.Count; h++)
        {

            float diam = (float)Detailing.configuration.rebars[edgeBarIndex[h]].Diam;

            for (int i = 0; i < edgeBarPos[h].Count; i++)
            {

                GameObject go = Instantiate(Resources.Load<GameObject>("Corner"), edgeBarPos[h][i], Quaternion.identity);
                go.AddComponent<IndexSelectEdge>();
                if (h == 0)
                {

                    go.name = "Edge W_R " + i;
                    edgeSelect_W_R.Add(go);
                }
                if (h == 2)
                {

                    go.name = "Edge W_L " + i;
                    edgeSelect_W_L.Add(go);
                }
                if (h == 1)
                {

                    go.name = "Edge H_Bot " + i;
                    edgeSelect_H_Bot.Add(go);
                }
                if (h == 3)
                {

                    go.name = "Edge H_Top " + i;
                    edgeSelect_H_Top.Add(go);
                }
                go.transform.localScale = new Vector3(diam, diam, diam);
                go.transform.SetParent(countainer);
            }
        }
    }

    /// <summary>
    /// Outline of a Width-by-Height rectangle centred on the origin. For example, w 0.4 and h 0.6
    /// become half sizes 0.2 and 0.3, giving (-0.2, 0.3), (0.2, 0.3), (0.2, -0.3), (-0.2, -0.3) and
    /// the first corner again to close the loop, drawn 0.005 wide.
    /// </summary>
    void ConcreteRetagle(float w, float h, Transform countainer)
    {
        w /= 2; h /= 2;

        List<Vector2> points = new List<Vector2>(); ;
        points.Add(new Vector2(-w, h)); points.Add(new Vector2(w, h)); points.Add(new Vector2(w, -h)); points.Add(new Vector2(-w, -h)); points.Add(new Vector2(-w, h));

        CreateLine(points, .005f).SetParent(countainer);
    }


    //======Cirular====== 
    void CreateRebarCircle(List<Points> cornerPos, int barIndex, Transform countainer)
    {

        // corner
        for (int i = 0; i < cornerPos.Count; i++)
        {

            // Circular layout: every bar uses the diameter of the single barIndex. Each instance
            // gets IndexSelectEdge and joins edgeSelectCircle in position order, and its name is
            // left as the prefab's clone name.
            float diam = (float)Detailing.configuration.rebars[barIndex].Diam;
            GameObject go = Instantiate(Resources.Load<GameObject>("Corner"), cornerPos[i], Quaternion.identity);

            go.AddComponent<IndexSelectEdge>();

            edgeSelectCircle.Add(go);
            go.transform.localScale = new Vector3(diam, diam, diam);
            go.transform.SetParent(countainer);
        }

    }
    /// <summary>
    /// The local named transform hides the component's own transform property inside this method;
    /// the outline is moved into the container.
    /// </summary>
    void ConcreteCircle(float diametro, Transform countainer)
    {
        Transform transform = CircleLine(diametro / 2);
        transform.transform.SetParent(countainer);
    }



    /// <summary>
    /// Approximates a circle with 72 segments of 5 degrees each (2π/72). The loop runs to i = 72
    /// inclusive, giving 73 points whose last equals the first, which closes the ring. The negated
    /// y makes the points run clockwise: i = 18 gives (0, -radius). The ring is drawn 0.01 wide.
    /// </summary>
    Transform CircleLine(float radius)
    {

        List<Vector2> points = new List<Vector2>();
        int count = 72;

        float theta_scale = (2.0f * Mathf.PI) / count;
        for (int i = 0; i <= count; ++i)
        {
            float x = radius * Mathf.Cos(theta_scale * i);
            float y = -radius * Mathf.Sin(theta_scale * i);

            points.Add(new Vector2(x, y));
        }
        return CreateLine(points, .01f);
    }

    /// <summary>
    /// Turns a point list into a polygon-line mesh object with a SelectObject component and a
    /// MeshCollider, and returns its transform. LinePolygon.CreateMesh receives half the given
    /// width. The object starts under this component's transform, and callers move it into the
    /// container so the next redraw destroys it.
    /// </summary>
    public Transform CreateLine(List<Vector2> points, float width)
    {
        GameObject go = new GameObject("PolygonLine");
        MeshFilter mf = go.AddComponent<MeshFilter>();
        MeshRenderer mr = go.AddComponent<MeshRenderer>();
        SelectObject SO = go.AddComponent<SelectObject>();

        mf.sharedMesh = LinePolygon.CreateMesh(points.ToArray(), width / 2);
        mr.material = Resources.Load<Material>("Material_Line");
        go.transform.eulerAngles = new Vector3(-90, 0, 0);
        go.transform.SetParent(transform);
        // Added after the mesh is assigned, so the collider picks up that mesh and the line can be
        // hit by the raycast in Update.
        go.AddComponent<MeshCollider>();
        // Empties the caller's list. After drawing, vec[a] and vecHook[a] in WallSection are
        // empty, so a point list cannot be reused for a second line.
        points.Clear();



        return go.transform;
    }


    /// <summary>
    /// Adds a tie between two selected bars to the section's Rect_Rebar: top_ true calls
    /// Create_Tie_R3, otherwise Create_Tie_R2. Only type 8 and 9 rows with Rect_Rebar are changed;
    /// type 13 rows pass through the switch untouched. The caller redraws afterwards.
    /// </summary>
    void CreateTiePoints(int index, int index0, int index1, int rebar_ind, bool top_)//index0 y index1, son las esquinas seleccionadas
    {
        int typeSection = type_section[index];

        switch (typeSection)
        {

            case 8:
                #region Rectangular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null)
                {
                    if (top_)
                    {
                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_Tie_R3(index0, index1, rebar_ind);
                    }
                    else
                    {
                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_Tie_R2(index0, index1, rebar_ind);
                    }
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                    {


                    }
                }

                #endregion
                break;

            case 9:
                #region Circular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar != null)
                {
                    if (top_)
                    {
                        Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Create_Tie_R3(index0, index1, rebar_ind);
                    }
                    else
                    {
                        Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Create_Tie_R2(index0, index1, rebar_ind);
                    }
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                    {


                    }
                }

                #endregion
                break;
        }
    }

    /// <summary>
    /// Single-bar hook: the one selected index is passed as both ends of Create_Hook_R3 or
    /// Create_Hook_R2, chosen by orientacion in the same way as in CreateTiePoints.
    /// </summary>
    void CreateHookPoints(int index, int index0, int rebar_ind, bool orientacion)
    {

        int typeSection = type_section[index];

        switch (typeSection)
        {
            case 8:
                #region Rectangular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null)
                {

                    if (orientacion)
                    {
                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_Hook_R3(index0, index0, rebar_ind);
                    }
                    else
                    {

                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_Hook_R2(index0, index0, rebar_ind);
                    }
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                    {


                    }
                }
                #endregion
                break;
            case 9:
                #region Circular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar != null)
                {
                    if (orientacion)
                    {
                        Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Create_Hook_R3(index0, index0, rebar_ind);
                    }
                    else
                    {

                        Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Create_Hook_R2(index0, index0, rebar_ind);
                    }
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                    {

                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Two-bar hook for a circular layout. It applies only when Rect_Rebar is null and Circ_Rebar
    /// is set; rows with a rectangular layout are left as they are.
    /// </summary>
    void CreateHookCirclePoints(int index, int indexCorner1, int indexCorner2, int rebar_ind)
    {

        int typeSection = type_section[index];

        switch (typeSection)
        {
            case 8:
                #region Rectangular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar == null)
                {

                    if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                    {
                        // el index 1 y 2 , son las esquinas seleccionadas
                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Create_Hook(indexCorner1, indexCorner2, rebar_ind);
                    }
                }
                #endregion
                break;
            case 9:
                #region Circular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar == null)
                {

                    if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                    {

                        Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Create_Hook(indexCorner1, indexCorner2, rebar_ind);
                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Two-corner hook. Rectangular rows with Rect_Rebar use the five-argument Create_Hook.
    /// Circular rows with only Circ_Rebar use the three-argument form, which takes no E1 or E2.
    /// </summary>
    void CreateHookBeamPoints(int index, int E1, int E2, int indexCorner1, int indexCorner2, int rebar_ind)//index, el indice de la seccion
    {
        int typeSection = type_section[index];

        switch (typeSection)
        {
            case 8:
                #region Columns
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_Hook(E1, indexCorner1, E2, indexCorner2, rebar_ind);//E1,E2 son las orienraciones(top;bot;izquiz;derecha) indexCorn1 y 2 son las esquinas
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                    {


                    }
                }
                #endregion
                break;
            case 9:
                #region Circular
                index = index_section[index];
                if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar == null)
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                    {
                        Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Create_Hook(indexCorner1, indexCorner2, rebar_ind);
                    }
                }
                #endregion
                break;
        }

    }

    #region  Delete 
    /// <summary>
    /// Removes the tie at view index indexTie through Rect_Rebar.Delete_Tie. Neither delete method
    /// redraws, so the old lines stay on screen until CreateFrameSection runs.
    /// </summary>
    public void TieDelete(int indexSection, int indexTie)
    {
        List<int> tie_ind_Colum = new List<int>();

        List<List<Vector2>> val = new List<List<Vector2>>();

        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Delete_Tie(indexTie);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {


                    }
                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Delete_Tie(indexTie);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {


                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Works like TieDelete but for hooks; here the Circ_Rebar layout is also handled, through its
    /// own Delete_Hook.
    /// </summary>
    public void HookDelete(int indexSection, int indexHook)//indexHook = el hook q esta selecionado
    {

        List<int> hook_ind_Late = new List<int>();
        List<List<Vector2>> val = new List<List<Vector2>>();
        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Delete_Hook(indexHook);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {
                        Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Delete_Hook(indexHook);
                    }
                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Delete_Hook(indexHook);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {
                        Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Delete_Hook(indexHook);
                    }
                }
                #endregion
                break;
        }
    }

    #endregion
    /// <summary>
    /// Selects obj_ only if it is one of the drawn ties or hooks: it becomes selectObj, and every
    /// other drawn line has its select flag cleared. The flag of obj_ itself is left as it is. Any
    /// other transform, such as this component's own, leaves the state unchanged.
    /// </summary>
    public void DeselectionObje(Transform obj_)
    {
        if (counterTieObj.Contains(obj_) || counterHookObj.Contains(obj_))
        {
            selectObj = obj_.gameObject;

            foreach (Transform bj in counterTieObj)
            {
                if (obj_ != bj)
                {
                    bj.GetComponent<SelectTie>().select = false;//desect select true
                }
            }
            foreach (Transform bj in counterHookObj)
            {
                if (obj_ != bj)
                {
                    bj.GetComponent<SelectHook>().select = false;//desect select true
                }
            }
        }
    }

    /// <summary>
    /// Gives the selected hook or tie the rebar chosen in indexRebar, then redraws and restores the
    /// selection. The dropdown value and selectObj are saved first, because CreateFrameSection
    /// nulls selectObj and WallSection then resets the dropdown to the first tie's rebar.
    /// </summary>
    public void ResectDiam()
    {
        if (selectObj != null)
        {

            #region Hook


            if (selectObj.GetComponent<SelectHook>() != null)
            {
                ResectDiamHook(Wall_Sections.value, selectObj.GetComponent<SelectHook>().index, indexRebar.value);
                int indexTemp = indexRebar.value;
                GameObject selectTemp = selectObj;
                CreateFrameSection();

                indexRebar.value = indexTemp;
                selectObj = selectTemp;

                // selectTemp is the old line. It is already scheduled for destruction but still
                // readable this frame, and its index picks the new line at the same position,
                // which is marked selected and becomes selectObj. The tie check below then sees
                // that new hook, so one call handles only one kind.
                counterHookObj[selectObj.GetComponent<SelectHook>().index].GetComponent<SelectHook>().select = true;
                selectObj = counterHookObj[selectObj.GetComponent<SelectHook>().index].gameObject;


            }
            #endregion
            #region Tie

            if (selectObj.GetComponent<SelectTie>() != null)
            {
                ResectDiamTie(Wall_Sections.value, selectObj.GetComponent<SelectTie>().index, indexRebar.value);
                int indexTemp = indexRebar.value;
                GameObject selectTemp = selectObj;
                CreateFrameSection();

                indexRebar.value = indexTemp;
                selectObj = selectTemp;

                counterTieObj[selectObj.GetComponent<SelectTie>().index].GetComponent<SelectTie>().select = true;
                selectObj = counterTieObj[selectObj.GetComponent<SelectTie>().index].gameObject;


            }


            #endregion
        }
    }



    public void Btn_Flip_Click()
    {
        if (selectObj != null)
        {
            #region select tie
            if (selectObj.GetComponent<SelectTie>() != null)
            {
                // The index is read before the redraw. TieFlip must run before CreateFrameSection
                // because it reads selectObj, which Clrear nulls.
                int indexTie = selectObj.GetComponent<SelectTie>().index;
                TieFlip(Wall_Sections.value, indexTie);
                CreateFrameSection();
                // counterTieObj[indexTie] is the redrawn tie at the same position, because the
                // redraw keeps drawing order; the dropdown is then set to that tie's rebar.
                counterTieObj[indexTie].GetComponent<SelectTie>().select = true;
                selectObj = counterTieObj[indexTie].gameObject;
                indexRebar.value = selectObj.GetComponent<SelectTie>().indexRebar;

            }
            #endregion
            if (selectObj.GetComponent<SelectHook>() != null)
            {
                int indexHook = selectObj.GetComponent<SelectHook>().index;
                // Hooks also go through TieFlip, which uses selectObj's component to choose
                // between the Tie_Flip and Hook_flip lists.
                TieFlip(Wall_Sections.value, indexHook);
                CreateFrameSection();
                counterHookObj[indexHook].GetComponent<SelectHook>().select = true;
                selectObj = counterHookObj[indexHook].gameObject;
                indexRebar.value = selectObj.GetComponent<SelectHook>().indexRebar;

            }

        }

    }
    /// <summary>
    /// Writes the angles typed in angleA and angleB onto the hook piece behind view hook indexHook,
    /// found through Hook_ind. int.Parse throws a FormatException on empty or non-numeric text
    /// before Change_Angles is reached, leaving the piece unchanged.
    /// </summary>
    void HookAngle(int indexSection, int indexHook)//indexHook = el hook q esta selecionado
    {

        List<int> hook_ind_Late = new List<int>();
        List<List<Vector2>> val = new List<List<Vector2>>();
        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {

                    int hookBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Hook_ind[indexHook];
                    Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Change_Angles(int.Parse(angleA.text), int.Parse(angleB.text));
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {

                        int hookBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Hook_ind[indexHook];
                        Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Change_Angles(int.Parse(angleA.text), int.Parse(angleB.text));
                    }
                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {

                    int hookBarIndex = Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Hook_ind[indexHook];
                    Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Change_Angles(int.Parse(angleA.text), int.Parse(angleB.text));
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {

                        int hookBarIndex = Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Hook_ind[indexHook];
                        Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[hookBarIndex].Change_Angles(int.Parse(angleA.text), int.Parse(angleB.text));
                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Assigns rebarIndex to the hook at view position indexHook; each layout delegates to its own
    /// Change_Hook_rebar.
    /// </summary>
    void ResectDiamHook(int indexSection, int indexHook, int rebarIndex)
    {


        List<List<Vector2>> val = new List<List<Vector2>>();

        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];

                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Change_Hook_rebar(indexHook, rebarIndex);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {


                        Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Change_Hook_rebar(indexHook, rebarIndex);
                    }

                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Change_Hook_rebar(indexHook, rebarIndex);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {


                        Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Change_Hook_rebar(indexHook, rebarIndex);
                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Assigns rebarIndex to the tie at view position indexTie. Rect_Rebar delegates to
    /// Change_Tie_rebar, while for Circ_Rebar the tie piece is edited in place.
    /// </summary>
    void ResectDiamTie(int indexSection, int indexTie, int rebarIndex)
    {

        List<List<Vector2>> val = new List<List<Vector2>>();

        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    //indexTie es el index del tie en la vista 
                    //Columns[indexSection].Rect_Rebar.Tie_ind[indexTie] es el indice del Tie dentro del la lista de Tie por default
                    Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Change_Tie_rebar(indexTie, rebarIndex);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {


                        //indexTie es el index del tie en la vista 
                        //Tie_ind[indexTie] es el indice del Tie dentro del la lista de Tie por default
                        int tieBarIndex = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Tie_ind[indexTie];
                        // The piece lives in the shared rebars_Pieces list, so any other Tie_ind
                        // entry holding the same tieBarIndex sees the new rebar too.
                        Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].Rebar_ind = rebarIndex;
                    }
                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Change_Tie_rebar(indexTie, rebarIndex);
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {


                        //indexTie es el index del tie en la vista 
                        //Tie_ind[indexTie] es el indice del Tie dentro del la lista de Tie por default
                        int tieBarIndex = Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Tie_ind[indexTie];
                        Detailing.Data_Static.rebars_Pieces.Tie_Rebar_circular[tieBarIndex].Rebar_ind = rebarIndex;


                    }
                }
                #endregion
                break;
        }
    }
    /// <summary>
    /// Maps a view hook index to its position in hook_Rebar_s through the layout's Hook_ind. For
    /// example, Hook_ind [4, 7] with indexHook 1 gives 7. It returns -1 for type 13 rows or when
    /// neither layout is set, and throws when indexHook is past the end of Hook_ind.
    /// </summary>
    public int ReturnHookIndexs(int indexSection, int indexHook)
    {

        List<int> hook_ind_Late = new List<int>();
        List<List<Vector2>> val = new List<List<Vector2>>();
        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    return Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Hook_ind[indexHook];

                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {
                        return Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Hook_ind[indexHook];

                    }
                }
                #endregion
                break;
            case 9:
                #region Beam 
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    return Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Hook_ind[indexHook];
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {
                        return Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Hook_ind[indexHook];
                    }
                }
                #endregion
                break;
        }
        return -1;
    }

    /// <summary>
    /// Reloads the selected hook. The dropdown is set to the hook's rebar, and the typed angles are
    /// applied only while its select flag is on. The section is then redrawn with the same hook
    /// reselected. indexHook is read before CreateFrameSection because the redraw replaces the
    /// object in selectObj.
    /// </summary>
    public void HoolAngleReload()
    {
        if (selectObj != null)
        {
            if (selectObj.GetComponent<SelectHook>() != null)
            {
                int indexHook = selectObj.GetComponent<SelectHook>().index;
                indexRebar.value = selectObj.GetComponent<SelectHook>().indexRebar;
                if (selectObj.GetComponent<SelectHook>().select)
                {


                    HookAngle(Wall_Sections.value, indexHook);
                }


                CreateFrameSection();


                counterHookObj[indexHook].GetComponent<SelectHook>().select = true;
                selectObj = counterHookObj[indexHook].gameObject;


            }
        }
    }

    /// <summary>
    /// Advances the flip state of the tie or hook at position index through 0, 1, 2, 3 and back to
    /// 0; for example, 3 becomes 0 and 1 becomes 2. The list that changes depends on selectObj's
    /// component, so selectObj must be set and not yet nulled by a redraw. With only Circ_Rebar,
    /// hooks flip and ties are left alone.
    /// </summary>
    void TieFlip(int indexSection, int index)
    {
        int typeSection = type_section[indexSection];

        switch (typeSection)
        {
            case 8:
                #region Column
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar != null)
                {
                    if (selectObj.GetComponent<SelectTie>() != null)
                    {
                        int flip = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Tie_Flip[index];

                        if (flip == 3)
                        {
                            flip = 0;
                        }
                        else { flip = flip + 1; }

                        Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Tie_Flip[index] = flip;
                    }
                    if (selectObj.GetComponent<SelectHook>() != null)
                    {

                        int flip = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Hook_flip[index];

                        if (flip == 3)
                        {
                            flip = 0;
                        }
                        else { flip = flip + 1; }

                        Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Rect_Rebar.Hook_flip[index] = flip;

                    }
                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar != null)
                    {
                        if (selectObj.GetComponent<SelectHook>() != null)
                        {
                            int flip = Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Hook_flip[index];

                            if (flip == 3) { flip = 0; }
                            else { flip = flip + 1; }

                            Detailing.Data_Static.frame_Sections.Rectangulars[indexSection].Circ_Rebar.Hook_flip[index] = flip;


                        }
                    }

                }
                #endregion
                break;
            case 9:
                #region Beam
                indexSection = index_section[indexSection];
                if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar != null)
                {
                    if (selectObj.GetComponent<SelectTie>() != null)
                    {
                        int flip = Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Tie_Flip[index];

                        if (flip == 3)
                        {
                            flip = 0;
                        }
                        else { flip = flip + 1; }

                        Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Tie_Flip[index] = flip;
                    }
                    if (selectObj.GetComponent<SelectHook>() != null)
                    {
                        int flip = Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Hook_flip[index];

                        if (flip == 3)
                        {
                            flip = 0;
                        }
                        else { flip = flip + 1; }

                        Detailing.Data_Static.frame_Sections.Circular[indexSection].Rect_Rebar.Hook_flip[index] = flip;

                    }

                }
                else
                {
                    if (Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar != null)
                    {
                        if (selectObj.GetComponent<SelectHook>() != null)
                        {
                            int flip = Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Hook_flip[index];

                            if (flip == 3) { flip = 0; }
                            else { flip = flip + 1; }

                            Detailing.Data_Static.frame_Sections.Circular[indexSection].Circ_Rebar.Hook_flip[index] = flip;


                        }
                    }
                }




                #endregion
                break;
        }

    }


    /// <summary>
    /// Applies defaults to the selected section and redraws. Type 1 rows get automatic ties on
    /// Rect_Rebar using the rebar dropdown and lose all hooks on Circ_Rebar. Type 2 rectangular
    /// rows get beam bars from dropdownBeamRebar. Any exception in the switch is discarded and the
    /// view is still redrawn, so a partly applied change can show with no message.
    /// </summary>
    public void Default()
    {
        int index = Wall_Sections.value;
        try
        {
            int typeSection1 = type_section[index];

            switch (typeSection1)
            {

                case 8:
                    #region Column
                    index = index_section[index];
                    int type = Detailing.Data_Static.frame_Sections.Rectangulars[index].Type;
                    if (1 == type)
                    {
              

                        //--------------------------- Rectangular--------------------------
                        if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar != null)
                        {


                                {
                                //automatic create ties
                                Detailing.Data_Static.frame_Sections.Rectangulars[index].Rect_Rebar.Create_automatic_ties(indexRebar.value);
                                
                            }

                        } //--------------------------- Circular--------------------------
                        // This is a separate if, not an else, so a row with both layouts set gets
                        // both the automatic ties and the hook removal.
                        if (Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar != null)
                        {

                            //Delete_all_Hook
                            Detailing.Data_Static.frame_Sections.Rectangulars[index].Circ_Rebar.Delete_all_Hook();
                        }

                    }

                    #region Beam
                    if (2 == type)
                    {
                        Detailing.Data_Static.frame_Sections.Rectangulars[index].Set_Rect_Rebar_Beam(dropdownBeamRebar.value);
                    }
                    #endregion
                    break;
                #endregion
                case 9:
                    #region Column
                    index = index_section[index];
                    int type1 = Detailing.Data_Static.frame_Sections.Circular[index].Type;
                    if (1 == type1)
                    {
                        //--------------------------- Rectangular--------------------------
                        if (Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar != null)
                        {

                            //automatic create ties
                            Detailing.Data_Static.frame_Sections.Circular[index].Rect_Rebar.Create_automatic_ties(indexRebar.value);
                        } //--------------------------- Circular--------------------------
                        if (Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar != null)
                        {

                            //Delete_all_Hook
                            Detailing.Data_Static.frame_Sections.Circular[index].Circ_Rebar.Delete_all_Hook();
                        }

                    }
                    break;
                    #endregion
            }
        }
        catch { }
        CreateFrameSection();
    }
    public void BtnDefault()
    {
    }
    /// <summary>
    /// Redraws only while chageBeam is true; with the field's starting value it always redraws.
    /// </summary>
    public void CreateBeamCorner()
    {
        if (chageBeam)
        {
            CreateFrameSection();
        }

    }
    



    //---------------------------

    public void LoadScene(string name)
    {
        // SceneManager.LoadScene accepts a scene name or build path and replaces the current
        // scene, so all drawn state here is dropped while the static Detailing.Data_Static
        // remains.
        SceneManager.LoadScene(name);
    }

    public void Save()
    {

        // Serializes the whole Detailing.Data_Static object graph to a JSON string with
        // GameDevWare's Json.
        string data = Json.SerializeToString(Detailing.Data_Static);
        

        // Writes to "Save.JZ" relative to the process working directory, replacing any existing
        // file; IO errors propagate to the caller.
        File.WriteAllText("Save.JZ", data);


    }



}
