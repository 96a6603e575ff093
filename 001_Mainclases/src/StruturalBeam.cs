/*
 * Draws and edits the reinforcement of one concrete beam, chosen by story and name from
 * Detailing.Data_Static, and builds its drawing under a single container GameObject. Awake fills
 * the dropdowns and calls Reload2. Reload and Reload2 destroy the container and rebuild it in a
 * fixed order: CreateBeam for supports, ties and outline, CreateRebar for the elevation,
 * CreateRebar(Vector2) for the offset bar breakdown, CreateGrafica for the charts, then
 * Update_Vol_Weight for the totals. Update runs a keyboard-and-mouse state machine for placing a
 * new bar, creates a torsion bar once two support markers are picked, copies the selected bar's
 * data into the UI and rebuilds the charts on zoom. Handlers that edit the beam or a bar write to
 * that data and then call Reload; other code reaches this component through the static instacia
 * and the UpdateScene flag.
 */
using System;
using System.IO;
using System.Collections.Generic;
using System.Linq;
using UnityEngine;
using UnityEngine.UI;
using GameDevWare.Serialization;
using UnityEngine.SceneManagement;
using Main_clases;
using UnityEngine.Rendering;

public class StruturalBeam : MonoBehaviour
{
    /// <summary>
    /// Set to the last instance that ran Awake. The methods here also read UI fields through it, so
    /// it must be assigned before Reload2 runs.
    /// </summary>
    public static StruturalBeam instacia;
    public Data data = new Data();
    public Dropdown dropdownStory;
    public Dropdown dropdownBeam;
    public Dropdown dropdownBeamADC;
    public InputField barNumber1;
    public MenuStrutureBeam structureBeam;
    public InputField inputFieldMoveC_Top;
    public InputField inputFieldMoveC_Bot;
    /// <summary>
    /// Height of the support boxes drawn above the beam top at y = 0; it also lifts the top charts.
    /// </summary>
    float topOffSet = 0.5f;
    /// <summary>
    /// Height of the support boxes hung below the beam's underside; it is also part of the bottom
    /// charts' offset.
    /// </summary>
    float botOffSet = 0.5f;
    /// <summary>
    /// Found by name in Awake. New colliders are first instantiated under it and then reparented
    /// into contenedorLines, so they are destroyed with the rest of the drawing.
    /// </summary>
    Transform canvas;
    public List<Vector2> botBeam = new List<Vector2>();   // puntos para hacer el colisionador de la viga
    public bool junta_diagonal = true;
    public List<Vector2> pointsBeam = new List<Vector2>();
    public List<GameObject> storys = new List<GameObject>();
    public Structural_Beam beam;
    [SerializeField] public bool mt_L = true;
    [SerializeField] List<Vector2> mt_p = new List<Vector2>();
    [SerializeField] public bool mb_L = true;
    [SerializeField] List<Vector2> mb_p = new List<Vector2>();
    /// <summary>
    /// Root of everything drawn for the current beam. Reload and Reload2 destroy it and create a
    /// new one named "Contenedor", so anything parented to it lives only until the next rebuild.
    /// </summary>
    public GameObject contenedorLines;
    /// <summary>
    /// Chart objects are created by CreateGrafica as children of contenedorLines and destroyed by
    /// Grafica_Update before each redraw.
    /// </summary>
    public GameObject contenedorACTopADCLines;
    public GameObject contenedorACTopLines;
    public GameObject contenedorACBotLines;
    public GameObject contenedorACBotADCLines;
    public GameObject contenedorACTieTopADCLines;
    public GameObject contenedorACTieTopLines;
    public GameObject contenedorACTieBotADCLines;
    public GameObject contenedorACTieBotLines;
    public TextMesh text_Mesh_Top;
    public TextMesh text_Mesh_Bot;
    public TextMesh text_Mesh_TieTop;
    public TextMesh text_Mesh_TieBot;
    public List<string> beam_ = new List<string>();    
    /// <summary>
    /// Replaced in Awake by Detailing.Parameters.beam_Round_Bar_Lenght, so the inspector value does
    /// not survive. It is both the shortest placed bar and the step used for the second placement
    /// point.
    /// </summary>
    public float minLogitud = 0.05f;
    public float width = 0.01f;
    /// <summary>
    /// Vertical offset handed to CreateRebar(Vector2). That method subtracts it, so the breakdown
    /// is drawn this far below the elevation.
    /// </summary>
    public float distDespieze=2f;
    /// <summary>
    /// Height taken by the breakdown, written by CreateRebar(Vector2) and read by CreateGrafica to
    /// push the bottom charts below it; CreateRebar(Vector2) must therefore run first.
    /// </summary>
    public float posicionGrafica = 0;
    /// <summary>
    /// Cursor world point, refreshed at the start of each Update. Reload, Reload2 and the placement
    /// reset set it to zero, and CreateTieBeam adds it to the span labels.
    /// </summary>
    public Vector3 pos;
    public Vector2 pos2;
    /// <summary>
    /// True while a new longitudinal bar is being placed with the two gizmo balls.
    /// </summary>
    public bool pointsADC_Rebar;
    /// <summary>
    /// True for a bar on the top face (y = -cover), false for the bottom face (y = -V.Max() +
    /// cover).
    /// </summary>
    public bool ADC_RebarTopBot;
    /// <summary>
    /// Visibility of the top and bottom chart sets. Both start false, and CreateGrafica applies
    /// them to every new chart, so a toggled state survives rebuilds.
    /// </summary>
    bool graficaTop;
    bool graficaBot;
    /// <summary>
    /// Placement stage: 0 moves the first ball, 1 moves the second, and any higher value creates
    /// the bar and returns to 0.
    /// </summary>
    public int ADC_Rebar_count;
    public Transform gismoBall1;
    public Transform gismoBall2;
    public GameObject btnDown;
    public GameObject btnUp;
    public GameObject btnSlect;
    /// <summary>
    /// Index of the bar that beam.Move and SelectChange act on.
    /// </summary>
    public int rebarSelect;
    /// <summary>
    /// Every GameObject carrying ADC_Rebar made by both CreateRebar overloads, so each longitudinal
    /// bar appears twice with the same index. The list is cleared on reload; the objects themselves
    /// are destroyed with the container.
    /// </summary>
    public List<GameObject> rebarsHook = new List<GameObject>();
    /// <summary>
    /// Torsion bar objects, one per drawn position of each bar, in both views.
    /// </summary>
    public List<GameObject> torsionRebars = new List<GameObject>();
    public List<string> ADCrebar = new List<string>();
    /// <summary>
    /// Bar outlines, one per entry of beam.Long_Rebar_ind. CreateLine clears each inner list after
    /// meshing it, so these lists are empty once CreateRebar returns.
    /// </summary>
    public List<List<Vector2>> pointsRebar = new List<List<Vector2>>();
    /// <summary>
    /// Parallel to pointsRebar: the index into rebars_Pieces.long_Rebar_s of each drawn bar.
    /// </summary>
    public List<int> Long_Rebar_Index = new List<int>();
    /// <summary>
    /// Torsion outlines. These keep their points because CreateLine receives a copy.
    /// </summary>
    public List<List<Vector2>> pointsRebarTorsion = new List<List<Vector2>>();
    public List<int> Long_Torsion_Rebar_Index = new List<int>();
    /// <summary>
    /// Support markers made by CreateBeam, one per support, hidden until AddTorsionRebar shows
    /// them.
    /// </summary>
    public List<Transform> pointsTorsion = new List<Transform>();
    /// <summary>
    /// Markers picked for a new torsion bar; Update acts as soon as it holds two.
    /// </summary>
    public List<Transform> pointsTorsionRebar = new List<Transform>();
    public ImputFieldNum angle1Beam;
    public ImputFieldNum angle2Beam;
    public ImputFieldNum rebar_hook1;
    public ImputFieldNum rebar_hook2;
    /// <summary>
    /// Selected longitudinal bar, or null. Reload keeps it and refills the angle and hook fields
    /// from it.
    /// </summary>
    public ADC_Rebar rebarElemetns;
    public bool addTorsionRebar;
    public GameObject torsionCanvas;
    public TorsionRebar torsionRebar;
    /// <summary>
    /// Index used to find the selected torsion bar again after a rebuild replaces its GameObject.
    /// </summary>
    public int indexTorsionRebar;
    /// <summary>
    /// When true, the next Update copies the selected bar's type and count into the dropdown and
    /// input field once, then clears the flag. Reloads set the torsion flag back to true.
    /// </summary>
    public bool torsion_data_update=true;
    public bool rebar_data_update=true;
    /// <summary>
    /// Line numbers passed to Create_Long_Rebar for bars placed on the top face and on the bottom
    /// face.
    /// </summary>
    public int rebarTopADCline = 1;
    public int rebarBotADCline = 2;
    /// <summary>
    /// Any code can set this. The next Update clears it and calls Reload once, so several requests
    /// in one frame cost a single rebuild.
    /// </summary>
    public static bool UpdateScene;
    Vector2 p1_;
    Vector2 p2_;
    /// <summary>
    /// Width of the story dropdown's list as laid out in the scene, read in Awake before any
    /// resize. It is the minimum width for both the story and beam dropdown lists.
    /// </summary>
    float templatedropwidth;
    private void Awake()
    {
        UpdateScene = false;
        minLogitud = (float)Detailing.Parameters.beam_Round_Bar_Lenght;
        instacia = this;

        // GameObject.Find needs an active object named "Canvas"; without one, .transform throws.
        canvas = GameObject.Find("Canvas").transform;
        List<string> list = new List<string>();
        for (int i = 0; i < Detailing.Data_Static.Storys.Count; i++)
        {
            list.Add(Detailing.Data_Static.Storys[i].Name);
        }
        // A dropdown position equals an index into Detailing.configuration.rebars, which is what
        // dropdownBeamADC.value means when passed to Create_Long_Rebar, Create_Torsion_Rebars and
        // Change_Rebar_ind.
        for (int j = 0; j < Detailing.configuration.rebars.Count; j++)
        {
            ADCrebar.Add(Detailing.configuration.rebars[j].Name);
        }

        dropdownBeamADC.AddOptions(ADCrebar);

        structureBeam.DR1.AddOptions(ADCrebar);
        structureBeam.DR2.AddOptions(ADCrebar);
        structureBeam.DR3.AddOptions(ADCrebar);

        dropdownStory.ClearOptions();
        dropdownStory.AddOptions(list);
        templatedropwidth = dropdownStory.template.rect.width;
        // The estimated list width per character is half the font's pixel size. With pixelsPerUnit
        // 1, fontSize 14 and a longest name of 30 characters, that is 7 × 30 = 210, so a list 160
        // wide grows to 210; a wider list keeps its width. The Max calls throw when there are no
        // stories.
        double num = dropdownStory.itemText.pixelsPerUnit * (double)dropdownStory.itemText.fontSize * 0.5;
         if ((double)templatedropwidth < num * (double)list.Max((a) => a.Length))
        {
            // set the size of our template
            dropdownStory.template.SetSizeWithCurrentAnchors(RectTransform.Axis.Horizontal, (float)(num * (double)list.Max((n) => n.Length)));
        }
        else
            dropdownStory.template.SetSizeWithCurrentAnchors(RectTransform.Axis.Horizontal, templatedropwidth);

        // Cleared so that Reload2 takes the beam from the dropdowns.
        beam= null;
            
        Reload2();
    }

    // Update is called once per frame
    void Update()
    {
        pos = Camera.main.ScreenToWorldPoint(Input.mousePosition);

        // Cleared before the rebuild, so a request made during Reload waits for the next frame.
        if (UpdateScene)
        {
            UpdateScene = false;
            Reload();
        }

        // Barras en la viga;
        // Esquinales en la Viga
        if (pointsADC_Rebar)
        {
            // Keypad Enter advances the stage unless the cursor is over the menu area tested by
            // MenuDeteccion. The switch below runs in the same frame, so the press that reaches
            // stage 2 creates the bar at once.
            if (Input.GetKeyDown(KeyCode.KeypadEnter) && !MenuDeteccion())
            {
                ADC_Rebar_count += 1;
            }
            switch (ADC_Rebar_count)
            {
                case 0:
                    // The ball follows the cursor only while x lies between the first support's
                    // left face p_L[0] and the last support's right face; outside that span it
                    // stays where it was. Its y is snapped to the cover line of the chosen face.
                    if (pos.x > beam.p_L[0] && pos.x < beam.p_R[beam.p_R.Count - 1])
                    {
                        if (ADC_RebarTopBot)
                        {
                            gismoBall1.position = new Vector3(pos.x, -(float)beam.cover);
                        }
                        else
                        {
                            gismoBall1.position = new Vector3(pos.x, (float)(-beam.V.Max() + beam.cover));
                        }
                    }
                    gismoBall1.gameObject.SetActive(true);
                    break;
                case 1:
                    gismoBall2.gameObject.SetActive(true);
                    pos2 = Camera.main.ScreenToWorldPoint(Input.mousePosition);
                    // The second point is kept at least minLogitud from the first. With minLogitud
                    // 0.05, the first ball at x = 1.00 and the cursor at 1.02, x becomes 1.05.
                    // Farther away, the offset from the first ball goes through
                    // Geometrycs.redondear with minLogitud before it is added back.
                    if (Math.Abs(gismoBall1.position.x - pos2.x) < minLogitud)
                    {
                        if (pos2.x < gismoBall1.position.x)
                        {
                            pos2 = new Vector2(gismoBall1.position.x - minLogitud, pos2.y);
                        }
                        else
                        {
                            pos2 = new Vector2(gismoBall1.position.x + minLogitud, pos2.y);
                        }
                    }
                    else
                    {
                        pos2 = new Vector2((float)(gismoBall1.position.x + Geometrycs.redondear(pos2.x - gismoBall1.position.x, minLogitud)), pos2.y);
                    }

                        // Same span limit as the first ball; y is snapped to the same face.
                        if (pos2.x > beam.p_L[0] && pos2.x < beam.p_R[beam.p_R.Count - 1])
                    {
                        if (ADC_RebarTopBot)
                        {
                            gismoBall2.position = new Vector3(pos2.x, -(float)beam.cover);
                        }
                        else
                        {
                            gismoBall2.position = new Vector3(pos2.x, (float)(-beam.V.Max() + beam.cover));
                        }
                            
                    }
                   
                    break;
                default:
                  
                    // Reached on the second Enter. barNumber1 must hold an integer or int.Parse
                    // throws. The bar gets angle -90 on the top face and 90 on the bottom face,
                    // plus the line number for that face; Reload then redraws with the new bar and
                    // also leaves placement mode.
                    int num =int.Parse(barNumber1.text);
                    beam.Create_Long_Rebar(gismoBall1.position, gismoBall2.position, dropdownBeamADC.value, ADC_RebarTopBot ? -90 : 90, samedir: true, ADC_RebarTopBot?rebarTopADCline: rebarBotADCline, num);
                    gismoBall2.gameObject.SetActive(false);
                    gismoBall1.gameObject.SetActive(false);
                    ADC_Rebar_count = 0;
                    pos = Vector3.zero;
                    pos2 =Vector3.zero;
                    Reload();
                    pointsADC_Rebar = false;
                    break;
                    
            }
        }

        // Hides the up and down buttons in any frame where at least one bar object is unselected;
        // with no bars they are left as they are.
        foreach (var item in rebarsHook)
        {
            if (!item.GetComponent<ADC_Rebar>().selectBool)
            {
                btnDown.SetActive(false);
                btnUp.SetActive(false);
            }
        }

        // The two picked support markers are ordered by x, so the bar runs from the left face of
        // the leftmost support, p_L[first], to the right face of the rightmost, p_R[last],
        // whichever was picked first. The field value is doubled: entering 2 passes 4.
        if (pointsTorsionRebar.Count > 1)
        {
            int firstTorsion=-1;
            int lastTorsion=-1;
            if (pointsTorsionRebar[1].position.x<pointsTorsionRebar[0].position.x)
            {
                firstTorsion = pointsTorsionRebar[1].GetComponent<AddTorsionRebarPoints>().index;
                lastTorsion= pointsTorsionRebar[0].GetComponent<AddTorsionRebarPoints>().index;
            }
            else
            {
                firstTorsion = pointsTorsionRebar[0].GetComponent<AddTorsionRebarPoints>().index;
                lastTorsion = pointsTorsionRebar[1].GetComponent<AddTorsionRebarPoints>().index;
            }
            beam.Create_Torsion_Rebars(new Vector2((float)beam.p_L[firstTorsion], 0), new Vector2((float)beam.p_R[lastTorsion], 0), dropdownBeamADC.value, int.Parse(barNumber1.text)*2, beam.V.Max());
            // Ends the torsion pick mode. Reload then rebuilds pointsTorsion through CreateBeam.
            foreach (var item in instacia.pointsTorsion)
            {
                item.gameObject.SetActive(false);
            }
            instacia.torsionCanvas.SetActive(false);
            instacia.addTorsionRebar = false;
            pointsTorsionRebar.Clear();
            pointsTorsion.Clear();
            Reload();
        }
        if(torsionRebar!=null)
        {
            if(torsion_data_update)
            {
                // Shows half the stored piece count, matching the doubling at creation. Integer
                // division shows 4 as 2 and also 5 as 2.
                dropdownBeamADC.value = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Torsion_Rebar_ind[torsionRebar.index]].Rebar_ind;
                barNumber1.text = (Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Torsion_Rebar_ind[torsionRebar.index]].Number_pieces/2).ToString();
                torsion_data_update = false;
            }

            // Delete removes the selected torsion bar from the beam and redraws.
            if (Input.GetKeyDown(KeyCode.Delete))
            {
                beam.Delete_Torsion_Rebar(torsionRebar.index);
                Reload();
            }
        }          
        if(rebarElemetns!=null)
        {
            if (rebar_data_update)
            {
                // For a longitudinal bar the piece count is shown as stored, without halving.
                dropdownBeamADC.value = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Rebar_ind;
                barNumber1.text = (Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Number_pieces).ToString();
                rebar_data_update = false;
            }
        }
        // Actualiza las graficas cuando se actualiza la camara
        if (Camera.main.GetComponent<BeamCamera>().pastsize != Camera.main.GetComponent<BeamCamera>().minimap.orthographicSize)
        {
            Camera.main.GetComponent<BeamCamera>().pastsize = Camera.main.GetComponent<BeamCamera>().minimap.orthographicSize;
            Grafica_Update();
        }
    }

    bool MenuDeteccion()
    {
        bool value = false;
        Vector2 mousePos = Input.mousePosition;
        // True when the cursor lies inside a fixed rectangle, x 0–180 and y 330–540, in pixels
        // from the bottom-left corner; the rectangle does not scale with resolution.
        if (mousePos.x > 0 && mousePos.x < 180 && mousePos.y > 330 && mousePos.y < 540)
        {
            value = true;
        }
        else
        {
            value = false;
        }
        return value;
    }

    public void CreateBeam()
    {
        // Emptied here and refilled below, one marker per support, because the old markers die
        // with the container.
        pointsTorsion.Clear();
        for (int i = 0; i < beam.P.Count; i++)
        {
            // The top box spans the top width ct, centered at P + moveC_Top, from y 0 up to
            // topOffSet. With P = 3, moveC_Top = 0 and ct = 0.4, it runs from 2.8 to 3.2, is
            // centered at (3, 0.25) and is scaled (0.4, 0.5).
            Vector2 start = new Vector3((float)(beam.P[i] + beam.moveC_Top[i] - beam.ct[i] / 2.0), 0);
            Vector2 end = new Vector3((float)(beam.P[i] + beam.moveC_Top[i] - beam.ct[i] / 2.0), topOffSet);
            Vector2 end2 = new Vector3((float)(beam.P[i] + beam.moveC_Top[i] + beam.ct[i] / 2.0), topOffSet);
            Vector2 start2 = new Vector3((float)(beam.P[i] + beam.moveC_Top[i] + beam.ct[i] / 2.0), 0);

            // crear miembro frontal

            if (beam.Front_Beam_name[i] != "")
            {
                // A nonempty Front_Beam_name draws a block at the support, centered at P +
                // moveC_Bot and reaching half its height below the top. Its index is the position
                // of that name in frame_Sections.Rectangulars, or -1 when the name is not found.
                GameObject miembro = Instantiate(Resources.Load<GameObject>("Front Beam"), new Vector2((float)(beam.P[i] + beam.moveC_Bot[i]), -(float)beam.Front_Beam_Height[i] / 2f), Quaternion.identity, canvas);
                miembro.GetComponent<SelectIndexBeam>().index = Detailing.Data_Static.frame_Sections.Rectangulars.FindIndex(r => r.Name == beam.Front_Beam_name[i]);
                miembro.transform.SetParent(contenedorLines.transform);
                miembro.transform.localScale = new Vector3((float)beam.Front_Beam_Width[i], (float)beam.Front_Beam_Height[i]);
            }

            // A support with zero top width gets no top box. Tag and index let a click tell which
            // support's top was hit.
            if (beam.ct[i] != 0)
            {
                GameObject box = Instantiate(Resources.Load<GameObject>("Box Collider"), (start + end + end2 + start2) / 4, Quaternion.identity, canvas);
                box.GetComponent<SelectIndexBeam>().index = i;
                box.tag = "Beam Trigger Top";
                float v1 = Vector3.Distance(start, end);
                float v2 = Vector3.Distance(end2, end);
                box.transform.SetParent(contenedorLines.transform);
                box.transform.localScale = new Vector3(v2, v1);
            }
        }

        for (int i = beam.P.Count - 1; i >= 0; i--)
        {
            if (i != beam.P.Count - 1)
            {
                // Bottom boxes hang botOffSet below the underside at the support, centered at P +
                // moveC_Bot with width cb.
                Vector2 start = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] + beam.cb[i] / 2.0), (float)-beam.V[i]);
                Vector2 end = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] + beam.cb[i] / 2.0), (float)(-botOffSet - beam.V[i]));
                Vector2 end2 = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] - beam.cb[i] / 2.0), (float)(-botOffSet - beam.V[i]));
                Vector2 start2 = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] - beam.cb[i] / 2.0), (float)-beam.V[i]);

                if (beam.cb[i] != 0)
                {
                    GameObject box = Instantiate(Resources.Load<GameObject>("Box Collider"), (start + end + end2 + start2) / 4, Quaternion.identity, canvas);
                    box.GetComponent<SelectIndexBeam>().index = i;
                    box.tag = "Beam Trigger Bot";
                    float v1 = Vector3.Distance(start, end);
                    float v2 = Vector3.Distance(end2, end);
                    box.transform.SetParent(contenedorLines.transform);
                    box.transform.localScale = new Vector3(v2, v1);
                }
            }
            else
            {
                // V has no entry to the right of the last support, so its box uses the depth of
                // the span before it; this needs at least two supports.
                Vector2 start = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] + beam.cb[i] / 2.0), (float)-beam.V[i - 1]);
                Vector2 end = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] + beam.cb[i] / 2.0), (float)(-botOffSet - beam.V[i - 1]));
                Vector2 end2 = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] - beam.cb[i] / 2.0), (float)(-botOffSet - beam.V[i - 1]));
                Vector2 start2 = new Vector3((float)(beam.P[i] + beam.moveC_Bot[i] - beam.cb[i] / 2.0), (float)-beam.V[i - 1]);
                if (beam.cb[i] != 0)
                {
                    GameObject box = Instantiate(Resources.Load<GameObject>("Box Collider"), (start + end + end2 + start2) / 4, Quaternion.identity, canvas);
                    box.GetComponent<SelectIndexBeam>().index = i;
                    box.tag = "Beam Trigger Bot";
                    float v1 = Vector3.Distance(start, end);
                    float v2 = Vector3.Distance(end2, end);
                    box.transform.SetParent(contenedorLines.transform);
                    box.transform.localScale = new Vector3(v2, v1);
                }
            }
        }
        CreateTieBeam();

        // Agrega los puntos de torsion
        for (int stl=0;stl<beam.p_R.Count;stl++)
        {
            // Each marker sits midway between its support's faces p_L and p_R on y = 0, and
            // carries the support index that Update reads once two markers are picked.
            AddTorsionRebarPoints torstionRebarpoints = Instantiate(Resources.Load<GameObject>("Points Torsion"), new Vector2((float)(beam.p_R[stl] + beam.p_L[stl])/2, 0), Quaternion.identity,contenedorLines.transform).GetComponent<AddTorsionRebarPoints>();
            torstionRebarpoints.name = "torisionRebarPoints" + stl;
            torstionRebarpoints.index = stl;
            torstionRebarpoints.gameObject.SetActive(false);
            pointsTorsion.Add(torstionRebarpoints.transform);
        }

        // Se crea la linea del listado de puntos generados por el plugin
        foreach (List<Points> beamPoints in beam.PointsBeam())
        {
            // The outline polylines come from beam.PointsBeam. ConvertAll hands CreateLine a fresh
            // list, which CreateLine clears.
            CreateLine(beamPoints.ConvertAll(p => (Vector2)p), width,Resources.Load<Material>("M_Blanco"));
        }
    }
     // posiciona todos los puntos de los estribos
    public void CreateTieBeam()
    {
        // Bottom end of every tie line: cover above the deepest section's underside. Ties run from
        // y = -cover down to this value.
        float posy = -(float)beam.V.Max() + (float)beam.cover;
        int seccionI = 0;
        // Span j runs from the right face of support j, p_R[j], to the left face of support j+1,
        // p_L[j+1]. Each span builds a chain of dimension points with one label per segment.
        for (int j = 0; j < beam.tie_Distributions.Count; j++)
        {
            List<Vector3> list = new List<Vector3>();
            List<string> texts = new List<string>();
            list.Add(new Vector3((float)beam.p_R[j], 0));
            // With Long_C zero, the chain has two segments, labelled Text1 and Text3, split at
            // Long_I from the span start.
            if (beam.tie_Distributions[j].Long_C == 0)
            {
                texts.Add(beam.tie_Distributions[j].Text1);
                list.Add(new Vector3((float)(beam.tie_Distributions[j].Long_I + beam.p_R[j]), 0));
                texts.Add(beam.tie_Distributions[j].Text3);
            }
            else if (beam.tie_Distributions[j].Long_I != 0 || beam.tie_Distributions[j].Long_J != 0)
            {
                // The split points p_R + Long_I and p_L[j+1] - Long_J are added unless already
                // present. For p_R 0.2, Long_I 0.5, Long_J 0.5 and p_L 4.8, this gives 0.2, 0.7,
                // 4.3 and 4.8 with Text1, Text2 and Text3. When Long_I is zero its point equals
                // the start, so Text2 alone labels the first segment.
                Vector3 item = new Vector3((float)(beam.tie_Distributions[j].Long_I + beam.p_R[j]),0);
                Vector3 item2 = new Vector3((float)(beam.p_L[j+1] - beam.tie_Distributions[j].Long_J),0);
                if (!list.Contains(item))
                {
                    texts.Add(beam.tie_Distributions[j].Text1);
                    list.Add(item);
                    texts.Add(beam.tie_Distributions[j].Text2);
                }
                else
                {
                    texts.Add(beam.tie_Distributions[j].Text2);
                }
                if (!list.Contains(item2))
                {
                    texts.Add(beam.tie_Distributions[j].Text3);
                    list.Add(item2);

                }

            }
            else
            {
                // With both end zones zero, the whole span is one Text2 segment.
                texts.Add(beam.tie_Distributions[j].Text2);
            }
            // Texts stay one shorter than points, which LineasMedidaBeam relies on when it pairs
            // text[i-1] with segment i.
            list.Add(new Vector2((float)beam.p_L[j + 1], 0));
            LineasMedidaBeam(list, texts);
            // Click target for the span: x centered on the span, y at half the deepest depth below
            // the top, sized span length by twice that depth.
            GameObject boxColider = Instantiate(Resources.Load<GameObject>("Box Collider"), (list[0] + list.Last() + new Vector3(0,-(float)beam.V.Max(),1)) / 2, Quaternion.identity, canvas);
            boxColider.GetComponent<SelectIndexBeam>().index = j;
            boxColider.tag = "Beam Trigger Center tie";
            float v = Vector3.Distance(list[0], list.Last());
            boxColider.transform.SetParent(contenedorLines.transform);
            boxColider.transform.localScale = new Vector3(v, (float)beam.V.Max() * 2);

            for (int jj=0; jj < beam.tie_Distributions[j].Tie_Pos.Count; jj++)
            {
                // Tie_Pos is measured from the span start. Ties fall into three zones by count:
                // with quantity1 = 5 and quantity2 = 10, ties 0–4 use index1, ties 5–14 use index2
                // and the rest use index3. Zones one and three get Material_Tie_LIne, the middle
                // zone keeps the prefab material, and each line's width is its zone's maximum tie
                // diameter.
                double tiePost = beam.tie_Distributions[j].Tie_Pos[jj] + beam.p_R[j];
                LineRenderer line = Instantiate(Resources.Load<GameObject>("Line Tie Variant 1"), new Vector3((float)tiePost, -(float)beam.cover), Quaternion.identity, contenedorLines.transform).GetComponent<LineRenderer>();
                line.SetPosition(0, new Vector3((float)tiePost, -(float)beam.cover));
                line.SetPosition(1, new Vector3((float)tiePost, posy));

                double diame = beam.Sections_max_tie_diam[beam.tie_Distributions[j].index1];
                if (jj < beam.tie_Distributions[j].quantity1)
                {
                    diame = beam.Sections_max_tie_diam[beam.tie_Distributions[j].index1];
                    line.material = Resources.Load<Material>("Material_Tie_LIne");
                }
                else if (jj < beam.tie_Distributions[j].quantity1 + beam.tie_Distributions[j].quantity2)
                {
                    diame = beam.Sections_max_tie_diam[beam.tie_Distributions[j].index2];
                }
                else
                {
                    diame = beam.Sections_max_tie_diam[beam.tie_Distributions[j].index3];
                    line.material = Resources.Load<Material>("Material_Tie_LIne");
                }

                line.startWidth = (float)diame;
                line.endWidth = (float)diame;
            }

            // seccionI moves to the next section when the current one ends before this span's far
            // face. It advances at most one step per span, and the label below uses the updated
            // section.
            if (beam.Section_pos2[seccionI] < beam.p_L[j + 1])
            {
                seccionI++;
            }
            // Span label below the span depth. When reached through Reload or Reload2, pos is zero
            // at this point.
            Vector3 posscalcr = new Vector3(((float)beam.p_R[j] + (float)beam.p_L[j + 1]) / 2 + pos.x, pos.y - (float)beam.V[j] - (float)Detailing.Parameters.offset_column - (float)Detailing.Parameters.offset_beam_name);

            TextMesh txt_lb = Instantiate(Resources.Load<GameObject>("TextMesMedida"), posscalcr + new Vector3(0, (float)Detailing.Parameters.dimension_offset), Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
            // List.Contains compares whole strings, so this matches only a text that is exactly
            // "\n".
            if(texts.Contains("\n"))
            {
                txt_lb.anchor = TextAnchor.MiddleCenter;
            }
            // The label reads the section name, then width × span depth, each through
            // Units.ConvertShowUnits with 2 decimals.
            txt_lb.text = beam.Sections[seccionI].Name + "(" + Units.ConvertShowUnits(0,beam.Sections[seccionI].Width,2) + "x" + Units.ConvertShowUnits(0, beam.V[j],2) + ")";
        }
    }
    // manda a crear las lineas de los estribos
    public void LineasMedidaBeam(List<Vector3> points, List<string> text)
    {
        // Draws one dimension per consecutive point pair, so text needs at least points.Count - 1
        // entries.
        for (int i = 1; i < points.Count; i++)
        {
            CreateLineMedida(points[i - 1], points[i], text[i-1]);
        }
    }
     // crea la linea de los estribos
    public void CreateLineMedida(Vector3 p1, Vector3 p2, string text)
    {
        // Tick marks stop 0.05 above the measured points.
        float desp = 0.05f;
        Vector3 pos = (p1 + p2) / 2;
        // The literal "\\X<>" is the four characters \X<>. It becomes a line break, a space and
        // the segment length with 3 decimals; for points at x 0.2 and 0.7, the inserted length is
        // 0.5 after unit conversion.
        text = text.Replace("\\X<>", "\n " + Units.ConvertShowUnits(0,Vector3.Distance(p1, p2),3));
        // One white line runs along the dimension, lifted dimension_offset above the points, and
        // two red ticks run from that height down toward the points.
        LineRenderer Line1 = Instantiate(Resources.Load<GameObject>("LineMedidaBlanca"), pos, Quaternion.identity, contenedorLines.transform).GetComponent<LineRenderer>();
        LineRenderer line2 = Instantiate(Resources.Load<GameObject>("LineMedidaRoja"), pos, Quaternion.identity, contenedorLines.transform).GetComponent<LineRenderer>();
        LineRenderer line3 = Instantiate(Resources.Load<GameObject>("LineMedidaRoja"), pos, Quaternion.identity, contenedorLines.transform).GetComponent<LineRenderer>();
        TextMesh txt = Instantiate(Resources.Load<GameObject>("TextMesMedida"), pos + new Vector3(0, (float)Detailing.Parameters.dimension_offset), Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
         // Here Contains looks for a line break anywhere in the string; labels with two lines are
         // centered.
         if(text.Contains("\n"))
        {
            txt.anchor = TextAnchor.MiddleCenter;
        }
        Line1.SetPosition(0, p1 + new Vector3(0,(float)Detailing.Parameters.dimension_offset));
        Line1.SetPosition(1, p2 + new Vector3(0, (float)Detailing.Parameters.dimension_offset));

        line2.SetPosition(0, p1 + new Vector3(0, (float)Detailing.Parameters.dimension_offset));
        line2.SetPosition(1, p1 + new Vector3(0, desp));

        line3.SetPosition(0, p2 + new Vector3(0, (float)Detailing.Parameters.dimension_offset));
        line3.SetPosition(1, p2 + new Vector3(0, desp));
        txt.text = text;
    }
     // Activa el modo de crear la barra por los esquineros pero por la parte de arriba
    public void ADCRebarTop()
    {
        // Deselects every bar object, resets the stage and hides both balls, then enters placement
        // for the top face. Update does the rest frame by frame.
        pointsADC_Rebar = false;
        ADC_RebarTopBot = false;
        foreach (var item in rebarsHook)
        {
            item.gameObject.GetComponent<ADC_Rebar>().selectBool = false;
        }
        gismoBall1.position = new Vector3(pos.x, -(float)beam.cover);
        gismoBall2.gameObject.SetActive(false);
        gismoBall1.gameObject.SetActive(false);
        ADC_Rebar_count = 0;
        pos = Vector3.zero;
        pos2 = Vector3.zero;
        pointsADC_Rebar = true;
        ADC_RebarTopBot = true;
    }
     // Activa el modo de crear la barra por los esquineros pero por la parte de abajo
    public void ADCRebarBot()
    {
        // Same as ADCRebarTop but for the bottom face, so ADC_RebarTopBot ends false.
        pointsADC_Rebar = false;
        ADC_RebarTopBot = false;
        foreach (var item in rebarsHook)
        {
            item.gameObject.GetComponent<ADC_Rebar>().selectBool = false;
        }
        gismoBall1.position = new Vector3(pos.x, (float)(-beam.V.Max() + beam.cover));
        gismoBall2.gameObject.SetActive(false);
        gismoBall1.gameObject.SetActive(false);
        ADC_Rebar_count = 0;
        pos = Vector3.zero;
        pos2 = Vector3.zero;
        pointsADC_Rebar = true;
        ADC_RebarTopBot = false;
    }
    // Crear todas las barras
    void CreateRebar()
    {
        // Elevation view. Each longitudinal bar's outline comes from its long_Rebar_s piece, with
        // the beam's flip and angle for that bar; it is built about the origin and placed at
        // Long_Rebar_Pos[i].
        pointsRebar.Clear();

        Long_Rebar_Index.Clear();

        List<Vector2> post = new List<Vector2>();
        for (int i = 0; i < beam.Long_Rebar_ind.Count; i++)
        {
            pointsRebar.Add(new List<Vector2>());
            List<Points> points = new List<Points>();
            int ind = beam.Long_Rebar_ind[i];
            List<Points> pointsTemp = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[ind].Long_Rebar_Points(beam.Long_Rebar_flip[i], Vector2.zero,beam.Long_Rebar_Angle[i]);
            post.Add((Vector2)beam.Long_Rebar_Pos[i]);
            Long_Rebar_Index.Add(ind);

            foreach (Points item2 in pointsTemp)
            {
                Vector2 p = (Vector2)item2;
                pointsRebar[i].Add(p);
            }
        }
        for (int i = 0; i < pointsRebar.Count; i++)
        {
            // Mesh width is the diameter of the configured rebar type that the piece refers to.
            float width = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Rebar_ind].Diam;
            Transform transforms = CreateLine(pointsRebar[i], width, post[i], Resources.Load<Material>("M_Amarillo"));
            rebarsHook.Add(transforms.gameObject);
            transforms.gameObject.AddComponent<ADC_Rebar>();
            // p1 and p2 mark the bar's horizontal extent: Long1 centered on its position, at the
            // same y. index is the bar's position in beam.Long_Rebar_ind.
            Vector2 p1 = new Vector2((float)(post[i].x - Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Long1 / 2), post[i].y);
            Vector2 p2 = new Vector2((float)(post[i].x + Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Long1 / 2), post[i].y);
            transforms.GetComponent<ADC_Rebar>().p1 = p1;
            transforms.GetComponent<ADC_Rebar>().p2 = p2;
            transforms.GetComponent<ADC_Rebar>().index = i;


            transforms.name = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].ShowName;
        }

        // Barras de torsion en la viga
        pointsRebarTorsion.Clear();
        Long_Torsion_Rebar_Index.Clear();
        List<List<Vector2>> postTors = new List<List<Vector2>>();
        // Each torsion bar has one outline, with no flip and no angle, drawn once per offset in
        // Torsion_Rebar_PosY[i], each offset added to Torsion_Rebar_PosX[i].
        for (int i = 0; i < beam.Torsion_Rebar_ind.Count; i++)
        {
            int ind = beam.Torsion_Rebar_ind[i];
            List<Points> pointsTemp = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[ind].Long_Rebar_Points(0, Vector2.zero, 0);
            pointsRebarTorsion.Add(new List<Vector2>());
            postTors.Add(new List<Vector2>());
            Long_Torsion_Rebar_Index.Add(ind);

            foreach (Points item2 in pointsTemp)
            {
                Vector2 p = (Vector2)item2;
                pointsRebarTorsion[i].Add(p);
            }

            for (int j = 0; j < beam.Torsion_Rebar_PosY[i].Count; j++)
            {
                postTors[i].Add((Vector2)(beam.Torsion_Rebar_PosX[i] + beam.Torsion_Rebar_PosY[i][j]));
            }
        }

        for (int i = 0; i < pointsRebarTorsion.Count; i++)
        {
            float width = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Rebar_ind].Diam;
            for (int j = 0; j < postTors[i].Count; j++)
            {
                // A copy is passed because CreateLine clears its list and the same outline is
                // reused for every position. All copies share index i.
                Transform transforms = CreateLine(pointsRebarTorsion[i].ToList(), width, postTors[i][j], Resources.Load<Material>("SelectBeam"));
                torsionRebars.Add(transforms.gameObject);
                transforms.gameObject.AddComponent<TorsionRebar>();
                Vector2 p1 = new Vector2((float)(postTors[i][j].x - Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Long1 / 2), postTors[i][j].y);
                Vector2 p2 = new Vector2((float)(postTors[i][j].x + Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Long1 / 2), postTors[i][j].y);
                transforms.GetComponent<TorsionRebar>().p1 = p1;
                transforms.GetComponent<TorsionRebar>().p2 = p2;
                transforms.GetComponent<TorsionRebar>().index = i;

                transforms.name = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].ShowName;
            }
        }
    }
     //Metedo para añadir las barras de torsion, metiendo los puntos par generar la barra
    public void AddTorsionRebar()
    {
        // Shows the support markers and the torsion panel; Update creates the bar once two markers
        // are picked.
        torsionRebars.Clear();
        torsion_data_update = true;
        addTorsionRebar = true;
        foreach (var item in pointsTorsion)
        {
            item.gameObject.SetActive(true);
        }
        torsionCanvas.SetActive(true);
    }
     // metodo para crear las barras sobre las lineas de despiece
    void CreateRebar(Vector2 pos)
    {
        // Breakdown view below the elevation. Each bar is shifted down by pos and spread by its
        // Long_Rebar_Line at 0.5 per line.
        float distanciBetweenlines = 0.5f;
        pointsRebar.Clear();

        Long_Rebar_Index.Clear();

        List<Vector2> post = new List<Vector2>();
        posicionGrafica = 0;
        for (int i = 0; i < beam.Long_Rebar_ind.Count; i++)
        {
            pointsRebar.Add(new List<Vector2>());
            List<Points> points = new List<Points>();
            int ind = beam.Long_Rebar_ind[i];
            List<Points> pointsTemp = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[ind].Long_Rebar_Points(beam.Long_Rebar_flip[i], Vector2.zero, beam.Long_Rebar_Angle[i]);
            
            if (beam.Long_Rebar_Pos[i].PsY>-beam.V.Max()/2)
            {
                if (beam.Long_rebar_Main_line[i] != -1)
                {
                    post.Add(beam.Long_Rebar_Pos[i] - pos - new Vector2(0, (float)(distanciBetweenlines * beam.Long_Rebar_Line[i]-Detailing.Parameters.beam_Adicional_rebar_offset*beam.Long_rebar_Main_line[i])));
                }
                else
                {
                    post.Add(beam.Long_Rebar_Pos[i] - pos - new Vector2(0, (float)(distanciBetweenlines * beam.Long_Rebar_Line[i])));
                }
            }
            else
            {
                if (beam.Long_rebar_Main_line[i] != -1)
                {
                    post.Add(beam.Long_Rebar_Pos[i] - pos + new Vector2(0, (float)(distanciBetweenlines * beam.Long_Rebar_Line[i] - distanciBetweenlines * beam.Long_Rebar_Line.Max() * 2 - beam.V.Max()*1.5+ Detailing.Parameters.beam_Adicional_rebar_offset * beam.Long_rebar_Main_line[i])));
                }
                else
                {
                    post.Add(beam.Long_Rebar_Pos[i] - pos + new Vector2(0, (float)(distanciBetweenlines * beam.Long_Rebar_Line[i] - distanciBetweenlines * beam.Long_Rebar_Line.Max() * 2 - beam.V.Max() * 1.5)));
                }
            }

            Long_Rebar_Index.Add(ind);

            foreach (Points item2 in pointsTemp)
            {
                Vector2 p = (Vector2)item2;
                pointsRebar[i].Add(p);
            }
            // Long_Rebar_Line.Max() needs a nonempty list whenever there are bars.
            posicionGrafica = Mathf.Max(distanciBetweenlines * beam.Long_Rebar_Line.Max() * 2, posicionGrafica);
        }

        posicionGrafica += pos.y;

        for (int i = 0; i < pointsRebar.Count; i++)
        {
            float width = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Rebar_ind].Diam;
            Transform transforms = CreateLine(pointsRebar[i], width, post[i], Resources.Load<Material>("M_Amarillo"));
            rebarsHook.Add(transforms.gameObject);
            transforms.gameObject.AddComponent<ADC_Rebar>();
            Vector2 p1 = new Vector2((float)(post[i].x - Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Long1 / 2), post[i].y);
            Vector2 p2 = new Vector2((float)(post[i].x + Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].Long1 / 2), post[i].y);

            // A white name label sits at the bar's center; a null ShowName shows as empty.
            Instantiate(Resources.Load<GameObject>("TextMesMedidaBlanco"), (p1 + p2) / 2, Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>().text = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].ShowName ?? "";


            transforms.GetComponent<ADC_Rebar>().p1 = p1;
            transforms.GetComponent<ADC_Rebar>().p2 = p2;
            transforms.GetComponent<ADC_Rebar>().index = i;

            transforms.name = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Rebar_Index[i]].ShowName;
        }

        pointsRebarTorsion.Clear();
        Long_Torsion_Rebar_Index.Clear();
        List<List<Vector2>> postTors = new List<List<Vector2>>();
        for (int i = 0; i < beam.Torsion_Rebar_ind.Count; i++)
        {
            int ind = beam.Torsion_Rebar_ind[i];
            List<Points> points = new List<Points>();
            List<Points> pointsTemp = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[ind].Long_Rebar_Points(0, Vector2.zero, 0);
            pointsRebarTorsion.Add(new List<Vector2>());
            postTors.Add(new List<Vector2>());
            Long_Torsion_Rebar_Index.Add(ind);

            foreach (Points item2 in pointsTemp)
            {
                Vector2 p = (Vector2)item2;
                pointsRebarTorsion[i].Add(p);
            }

            for (int j = 0; j < beam.Torsion_Rebar_PosY[i].Count; j++)
            {
                // Torsion bars go between the two groups: after the pos shift, they move down by
                // 0.5 × max line plus 0.75 × depth.
                int botindex = beam.Long_Rebar_Line.Count > 0 ? beam.Long_Rebar_Line.Max() : 0;
                postTors[i].Add(beam.Torsion_Rebar_PosX[i] + beam.Torsion_Rebar_PosY[i][j] - pos + new Vector2(0, (float)(-distanciBetweenlines * botindex - beam.V.Max()*1.5/2)));

            }
        }

        for (int i = 0; i < pointsRebarTorsion.Count; i++)
        {
            float width = (float)Detailing.configuration.rebars[Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Rebar_ind].Diam;
            for (int j = 0; j < postTors[i].Count; j++)
            {
                
                Transform transforms = CreateLine(pointsRebarTorsion[i].ToList(), width, postTors[i][j], Resources.Load<Material>("SelectBeam"));
                torsionRebars.Add(transforms.gameObject);
                transforms.gameObject.AddComponent<TorsionRebar>();
                Vector2 p1 = new Vector2((float)(postTors[i][j].x - Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Long1 / 2), postTors[i][j].y);
                Vector2 p2 = new Vector2((float)(postTors[i][j].x + Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].Long1 / 2), postTors[i][j].y);
                transforms.GetComponent<TorsionRebar>().p1 = p1;
                transforms.GetComponent<TorsionRebar>().p2 = p2;
                transforms.GetComponent<TorsionRebar>().index = i;

                transforms.name = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].ShowName;
                // Only the first drawn copy of each torsion bar gets a name label.
                if (j == 0)
                {
                    Instantiate(Resources.Load<GameObject>("TextMesMedidaBlanco"), (p1 + p2) / 2, Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>().text = Detailing.Data_Static.rebars_Pieces.long_Rebar_s[Long_Torsion_Rebar_Index[i]].ShowName ?? "";
                }
            }
        }
    }
     // Crear las lineas
    public Transform CreateLine(List<Vector2> points, float width, Material material)
    {
        GameObject gameObject = new GameObject("PolygonLine");
        MeshFilter meshFilter = gameObject.AddComponent<MeshFilter>();
        MeshRenderer meshRenderer = gameObject.AddComponent<MeshRenderer>();
        // The polyline is meshed with half the width as its offset. The MeshCollider is added
        // after the mesh is assigned, so the line can be clicked.
        meshFilter.sharedMesh = LinePolygon.CreateMesh(points.ToArray(), width / 2);
        meshRenderer.material = material;
        gameObject.transform.eulerAngles = new Vector3(-90, 0, 0);

        gameObject.AddComponent<MeshCollider>();

        gameObject.transform.SetParent(contenedorLines.transform);
        // The caller's list is emptied, so callers must pass a list they no longer need.
        points.Clear();
        return gameObject.transform;
    }
     // Crear las lineas en la posicion deseada
    public Transform CreateLine(List<Vector2> points, float width, Vector2 post, Material material)
    {
        GameObject gameObject = new GameObject("PolygonLine");
        MeshFilter meshFilter = gameObject.AddComponent<MeshFilter>();
        MeshRenderer meshRenderer = gameObject.AddComponent<MeshRenderer>();
        meshFilter.sharedMesh = LinePolygon.CreateMesh(points.ToArray(), width / 2);
        // As in the other overload, the input list is emptied; the object is then moved to post in
        // world space.
        points.Clear();
        meshRenderer.material = material;
        gameObject.transform.eulerAngles = new Vector3(-90, 0, 0);

        gameObject.AddComponent<MeshCollider>();

        gameObject.transform.SetParent(contenedorLines.transform);
        gameObject.transform.position = post;
        return gameObject.transform;
    }
     //Crear la grafica de los diagramaas
    public void CreateGrafica()
    {
        
        // Charts scale with the minimap zoom: an orthographic size of 8 gives sizeY 2, text size
        // 40000 and a line width of half of dimension_offset.
        float sizeY = Camera.main.GetComponent<BeamCamera>().minimap.orthographicSize / 4;
        float lineWidth = (float)Detailing.Parameters.dimension_offset/4 * sizeY;
        int textsize = (int)((float)20000 * sizeY);
        // Grafica del rebar top
        if (beam.ARTop.Count != 0)
        {
            List<Vector3> point = new List<Vector3>();
            // Both top series are scaled by the larger maximum of ARTop and ACTop, floored at
            // 0.001 so the division below is never by zero, and shifted by half the smaller
            // minimum. With depth 0.6, sizeY 2 and maximum 12, y is 0.1 per unit, so a value of 12
            // with a minimum of 4 (shift 2) is drawn 1.0 above the baseline.
            double max = Math.Max(Math.Max(beam.ARTop.Max(), beam.ACTop.Count != 0 ? beam.ACTop.Max() : beam.ARTop.Max()), 0.001);
            float min = (float)Math.Min(beam.ARTop.Min(), beam.ACTop.Count != 0 ? beam.ACTop.Min() : beam.ARTop.Min()) / 2;
            float y = (float)((float)(beam.V.Max()) / max) * sizeY;
            float desp = (float)((float)Detailing.Parameters.dimension_offset) * 2*sizeY;
            // Baseline just above the top support boxes.
            float init = desp + topOffSet;
            //crea el texto de la grafica
            text_Mesh_Top = Instantiate(Resources.Load<GameObject>("TextMesMedida"),new Vector3((float)beam.AR_Loc[0]-0.5f,(float)max/2 * y+init,0),Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
            text_Mesh_Top.fontSize = textsize;
            text_Mesh_Top.anchor = TextAnchor.MiddleRight;
            text_Mesh_Top.text = "Top Rebar";
            for (int i = 0; i < beam.ARTop.Count; i++)
            {
                // ARTop is plotted at AR_Loc, so AR_Loc needs at least as many entries.
                point.Add(new Vector3((float)beam.AR_Loc[i], (float)(beam.ARTop[i] - min) * y + init, 0));
            }
            contenedorACTopLines = new GameObject("GraficaTop");
            // The filled area reaches lineWidth below the baseline.
            contenedorACTopLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, init - lineWidth);
            contenedorACTopLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("Grafica");
            contenedorACTopLines.SetActive(graficaTop);
            contenedorACTopLines.transform.SetParent(contenedorLines.transform);
            // A negative z scale mirrors the mesh and so reverses its triangle winding; the bottom
            // charts, already mirrored in y, get no such flip.
            contenedorACTopLines.transform.localScale = new Vector3(1, 1, -1);
            contenedorACTopLines.transform.SetParent(contenedorLines.transform);
            text_Mesh_Top.transform.SetParent(contenedorACTopLines.transform);
            point.Clear();
            for (int i = 0; i < beam.ACTop.Count; i++)
            {
                // ACTop is plotted at AC_Loc_TOP with the same scale, so the two series compare
                // directly.
                point.Add(new Vector3((float)beam.AC_Loc_TOP[i], (float)(beam.ACTop[i] - min) * y + init, 0));
            }
            contenedorACTopADCLines = new GameObject("GraficaACTop");
            contenedorACTopADCLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, init - lineWidth);
            contenedorACTopADCLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("GraficaTop");
            contenedorACTopADCLines.SetActive(graficaTop);
            contenedorACTopADCLines.transform.SetParent(contenedorLines.transform);
            contenedorACTopADCLines.transform.localScale = new Vector3(1, 1, -1);
            contenedorACTopADCLines.transform.SetParent(contenedorLines.transform);
        }

            // Grafica del rebar Bot

            if (beam.ARBot.Count != 0)
        {
            
            List<Vector3> point = new List<Vector3>();
            double max = Math.Max(Math.Max(beam.ARBot.Max(), beam.ACBot.Count != 0 ? beam.ACBot.Max() : beam.ARBot.Max()), 0.001);
            float min = (float)Math.Min(beam.ARBot.Min(), beam.ACBot.Count != 0 ? beam.ACBot.Min() : beam.ARBot.Min()) / 2;
            float y = (float)((float)(beam.V.Max()) / max) * sizeY;
            float desp = (float)((float)Detailing.Parameters.dimension_offset) * 3*sizeY;
            // The bottom baseline lies below twice the depth, the breakdown height posicionGrafica
            // and botOffSet, which is why CreateRebar(Vector2) must run first. Values are negated,
            // so the curve grows downward.
            float init = desp + posicionGrafica + (float)((float)(beam.V.Max()) * 2 + botOffSet);
            text_Mesh_Bot = Instantiate(Resources.Load<GameObject>("TextMesMedida"), new Vector3((float)beam.AR_Loc[0] - 0.5f, (float)-max/2 * y - init, 0), Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
            text_Mesh_Bot.fontSize = textsize;
            text_Mesh_Bot.anchor= TextAnchor.MiddleRight;
            text_Mesh_Bot.text = "Bot Rebar";
            for (int i = 0; i < beam.ARBot.Count; i++)
            {
                point.Add(new Vector3((float)beam.AR_Loc[i], (float)(-beam.ARBot[i] + min) * y - init, 0));
            }
            contenedorACBotLines = new GameObject("GraficaBot");
            contenedorACBotLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, -init + lineWidth);
            contenedorACBotLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("Grafica");
            contenedorACBotLines.SetActive(graficaBot);
            contenedorACBotLines.transform.SetParent(contenedorLines.transform);
            contenedorACBotLines.transform.SetParent(contenedorLines.transform);
            text_Mesh_Bot.transform.SetParent(contenedorACBotLines.transform);
            point.Clear();
            for (int i = 0; i < beam.ACBot.Count; i++)
            {
                point.Add(new Vector3((float)beam.AC_Loc_BOT[i], (float)(-beam.ACBot[i] + min) * y - init, 0));
            }
            contenedorACBotADCLines = new GameObject("GraficaACBot");
            contenedorACBotADCLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, -init + lineWidth);
            contenedorACBotADCLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("GraficaTop");
            contenedorACBotADCLines.SetActive(graficaBot);
            contenedorACBotADCLines.transform.SetParent(contenedorLines.transform);
            contenedorACBotADCLines.transform.SetParent(contenedorLines.transform);

        }

            // Grafica del estribo Top
            if (beam.ARTie.Count != 0)
        {
            List<Vector3> point = new List<Vector3>();
            double max = Math.Max(Math.Max(beam.ARTie.Max(), beam.ACTie.Count != 0 ? beam.ACTie.Max() : beam.ARTie.Max()), 0.001);
            float min = (float)Math.Min(beam.ARTie.Min(), beam.ACTie.Count != 0 ? beam.ACTie.Min() : beam.ARTie.Min()) / 2;
            float y = (float)((float)(beam.V.Max()) / max) * sizeY;
            float desp = (float)((float)Detailing.Parameters.dimension_offset) * 3 * sizeY;
            // The tie chart sits above the top rebar chart, one scaled depth plus a further
            // topOffSet higher.
            float init = desp + (float)((float)(beam.V.Max()) * sizeY) + topOffSet*2;
            text_Mesh_TieTop = Instantiate(Resources.Load<GameObject>("TextMesMedida"), new Vector3((float)beam.AC_Loc_TIE[0] - 0.5f, (float)max / 2 * y + init, 0), Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
            text_Mesh_TieTop.fontSize = textsize;
            text_Mesh_TieTop.anchor = TextAnchor.MiddleRight;
            text_Mesh_TieTop.text = "Tie Rebar";
            for (int i = 0; i < beam.ARTie.Count; i++)
            {
                point.Add(new Vector3((float)beam.AR_Loc[i], (float)(beam.ARTie[i] - min) * y + init, 0));
            }
            contenedorACTieTopLines = new GameObject("GraficaTie");
            contenedorACTieTopLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, init - lineWidth);
            contenedorACTieTopLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("Grafica");
            contenedorACTieTopLines.SetActive(graficaTop);
            contenedorACTieTopLines.transform.SetParent(contenedorLines.transform);
            contenedorACTieTopLines.transform.localScale = new Vector3(1, 1, -1);
            contenedorACTieTopLines.transform.SetParent(contenedorLines.transform);
            text_Mesh_TieTop.transform.SetParent(contenedorACTieTopLines.transform);
            point.Clear();
            for (int i = 0; i < beam.ACTie.Count; i++)
            {
                point.Add(new Vector3((float)beam.AC_Loc_TIE[i], (float)(beam.ACTie[i] - min) * y + init, 0));
            }
            contenedorACTieTopADCLines = new GameObject("GraficaACTie");
            contenedorACTieTopADCLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, init - lineWidth);
            contenedorACTieTopADCLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("GraficaTop");
            contenedorACTieTopADCLines.SetActive(graficaTop);
            contenedorACTieTopADCLines.transform.SetParent(contenedorLines.transform);
            contenedorACTieTopADCLines.transform.localScale = new Vector3(1, 1, -1);
            contenedorACTieTopADCLines.transform.SetParent(contenedorLines.transform);
        }

        // Grafica del estribo bot
        if (beam.ARTie.Count != 0 && beam.ACTie.Count != 0)
        {
            List<Vector3> point = new List<Vector3>();
            double max = Math.Max(Math.Max(beam.ARTie.Max(), beam.ACTie.Count != 0 ? beam.ACTie.Max() : beam.ARTie.Max()), 0.001);
            float min = (float)Math.Min(beam.ARTie.Min(), beam.ACTie.Count != 0 ? beam.ACTie.Min() : beam.ARTie.Min()) / 2;
            float y = (float)((float)(beam.V.Max()) / max) * sizeY;
            float desp = (float)((float)Detailing.Parameters.dimension_offset) * 4 * sizeY;
            // The same tie data is drawn again below the bottom rebar chart, but only when both
            // tie series have values.
            float init = desp + (float)((float)(beam.V.Max()) * sizeY) + posicionGrafica + (float)((float)(beam.V.Max()) * 2 + botOffSet*2);
            text_Mesh_TieBot = Instantiate(Resources.Load<GameObject>("TextMesMedida"), new Vector3((float)beam.AC_Loc_TIE[0] - 0.5f, (float)-max / 2 * y - init, 0), Quaternion.identity, contenedorLines.transform).GetComponent<TextMesh>();
            text_Mesh_TieBot.fontSize = textsize;
            text_Mesh_TieBot.anchor = TextAnchor.MiddleRight;
            text_Mesh_TieBot.text = "Tie Rebar";
            for (int i = 0; i < beam.ARTie.Count; i++)
            {
                point.Add(new Vector3((float)beam.AR_Loc[i], (float)(-beam.ARTie[i] + min) * y - init, 0));
            }
            contenedorACTieBotLines = new GameObject("GraficaTie");
            contenedorACTieBotLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, -init + lineWidth);
            contenedorACTieBotLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("Grafica");
            contenedorACTieBotLines.SetActive(graficaBot);
            contenedorACTieBotLines.transform.SetParent(contenedorLines.transform);
            contenedorACTieBotLines.transform.SetParent(contenedorLines.transform);
            text_Mesh_TieBot.transform.SetParent(contenedorACTieBotLines.transform);
            point.Clear();
            for (int i = 0; i < beam.ACTie.Count; i++)
            {
                point.Add(new Vector3((float)beam.AC_Loc_TIE[i], (float)(-beam.ACTie[i] + min) * y - init, 0));
            }
            contenedorACTieBotADCLines = new GameObject("GraficaACTie");
            contenedorACTieBotADCLines.AddComponent<MeshFilter>().mesh = CreateMesh(point, -init + lineWidth);
            contenedorACTieBotADCLines.AddComponent<MeshRenderer>().material = Resources.Load<Material>("GraficaTop");
            contenedorACTieBotADCLines.SetActive(graficaBot);
            contenedorACTieBotADCLines.transform.SetParent(contenedorLines.transform);
            contenedorACTieBotADCLines.transform.SetParent(contenedorLines.transform);
        }

    }
    //Para actualizar la escala de las graficas
    public void Grafica_Update()
    {
        // Objects already destroyed with the container compare equal to null in Unity, so only
        // live charts are destroyed. CreateGrafica then rebuilds them all with the current zoom
        // and toggles.
        if (contenedorACTopADCLines != null)
        {
            Destroy(contenedorACTopADCLines);
        }
        if (contenedorACTopLines != null)
        {
            Destroy(contenedorACTopLines);
        }
        if (contenedorACBotLines != null)
        {
            Destroy(contenedorACBotLines);
        }
        if (contenedorACBotADCLines != null)
        {
            Destroy(contenedorACBotADCLines);
        }
        if (contenedorACTieTopADCLines != null)
        {
            Destroy(contenedorACTieTopADCLines);
        }
        if (contenedorACTieTopLines != null)
        {
            Destroy(contenedorACTieTopLines);
        }
        if (contenedorACTieBotADCLines != null)
        {
            Destroy(contenedorACTieBotADCLines);
        }
        if (contenedorACTieBotLines != null)
        {
            Destroy(contenedorACTieBotLines);
        }
        CreateGrafica();
    }
    //Crear mesh para la grafica
    Mesh CreateMesh(List<Vector3> points, float y)
    {
        // Fills the band between the polyline and the horizontal line at y. Each segment gives two
        // triangles with unshared vertices: (p[i], base at x_i, base at x_i+1) and (p[i], base at
        // x_i+1, p[i+1]). Three points give 4 triangles and 12 vertices; fewer than two give an
        // empty mesh. The default 16-bit index allows 65,535 vertices, which is about 10,923
        // points.
        Mesh mesh = new Mesh();
        mesh.name = ("ScriptedMesh");

        List<Vector3> newVertices = new List<Vector3>();
        List<int> newTriangles = new List<int>();
        for (int i = 0; i < points.Count; i++)
        {
            if (i<points.Count-1)
            {
                newTriangles.Add(newVertices.Count);
                newTriangles.Add(newVertices.Count + 1);
                newTriangles.Add(newVertices.Count + 2);
                newVertices.Add(points[i]);
                newVertices.Add(new Vector3(points[i].x, y));
                newVertices.Add(new Vector3(points[i + 1].x, y));
            }
            if (i>0)
            {
                newTriangles.Add(newVertices.Count);
                newTriangles.Add(newVertices.Count + 1);
                newTriangles.Add(newVertices.Count + 2);
                newVertices.Add(points[i - 1]);
                newVertices.Add(new Vector3(points[i].x, y));
                newVertices.Add(points[i]);
            }
            
        }

        mesh.vertices = newVertices.ToArray();
        mesh.triangles = newTriangles.ToArray();

        mesh.RecalculateNormals();
        return mesh;
    }
    //reiniciar la pantalla para resetear los cambios
    public void Reload2()
    {
        // Full reset: clears both selections and the placement state, destroys the old drawing and
        // refills the beam dropdown for the chosen story.
        structureBeam.hideTieController();
        instacia.btnSlect.SetActive(false);
        torsionRebars.Clear();
        rebarElemetns = null;
        torsion_data_update =true;
        gismoBall2.gameObject.SetActive(false);
        gismoBall1.gameObject.SetActive(false);
        ADC_Rebar_count = 0;
        pos = Vector3.zero;
        pos2 =Vector3.zero;
        pointsADC_Rebar = false;
        ADC_RebarTopBot = false;
        rebarsHook.Clear();

        if (contenedorLines != null)
        {
            rebarElemetns = null;
            torsionRebar = null;
            Destroy(contenedorLines);
        }
        contenedorLines = new GameObject("Contenedor");
        beam_.Clear();
        dropdownBeam.ClearOptions();
        // Beam names come from the story's names list, one per elevation in
        // beamsconcreteelements.beam.
        for (int i = 0; i < Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.beam.Count; i++)
        {
            beam_.Add(Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.names[i]);
        }
        // A story with no beams draws nothing, and beam keeps its previous value.
        if (beam_.Count > 0)
        {
            

            dropdownBeam.AddOptions(beam_);
            //dropdowns refresh

            
                double num = dropdownBeam.itemText.pixelsPerUnit * (double)dropdownBeam.itemText.fontSize * 0.9;
                // Same width estimate as in Awake, but with 0.9 of the font size per character.
                if ((double)templatedropwidth < num * (double)beam_.Max((a) => a.Length))
            {
                // set the size of our template
                dropdownBeam.template.SetSizeWithCurrentAnchors(RectTransform.Axis.Horizontal, (float)(num * (double)beam_.Max((n) => n.Length)));
            }
            else
                dropdownBeam.template.SetSizeWithCurrentAnchors(RectTransform.Axis.Horizontal, templatedropwidth);


        pointsBeam.Clear();
            beam = Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.structural_Beams[dropdownBeam.value];
            
            // Recomputes the beam before anything reads it.
            beam.Update();
            // The bar type dropdown returns to the first entry of Parameters.Beam_Long_Bars.
            dropdownBeamADC.value = Detailing.Parameters.Beam_Long_Bars[0];
            // Order matters: CreateRebar(Vector2) sets posicionGrafica, which CreateGrafica reads.
            CreateBeam();
            CreateRebar();
            CreateRebar(new Vector3(0, distDespieze));
            CreateGrafica();
            Update_Vol_Weight();
            // Centers the camera between the first two supports, which needs at least two.
            Camera.main.transform.position = new Vector3(((float)(beam.P[0] + beam.P[1]) / 2), Camera.main.transform.position.y, Camera.main.transform.position.z);
        }

        // rebarElemetns was cleared at the top, so this block acts only if it is assigned again
        // during the rebuild. Flip 0 or 3 shows angles and hooks in stored order; other flips swap
        // them, matching how LoadAngleRebarBeam writes them back.
        if (rebarElemetns != null)
        {
            if(beam.Long_Rebar_flip[rebarElemetns.index]==0|| beam.Long_Rebar_flip[rebarElemetns.index] == 3)
            {
                instacia.angle1Beam.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle1;
                instacia.angle2Beam.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle2;
                instacia.rebar_hook1.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook1;
                instacia.rebar_hook2.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook2;
            }
            else
            {
                instacia.angle1Beam.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle2;
                instacia.angle2Beam.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle1;
                instacia.rebar_hook1.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook2;
                instacia.rebar_hook2.value = (float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook1;
            }

            instacia.angle1Beam.Actualizar();
            instacia.angle2Beam.Actualizar();
            instacia.rebar_hook1.Actualizar();
            instacia.rebar_hook2.Actualizar();
        }
    }
    //reiniciar la pantalla para hacer update de los datos cuando se cambien las barras
    public void Reload()
    {
        // Same rebuild as Reload2, but it neither refills the beam dropdown nor clears the
        // selected bars, so the selected bar's fields can be shown again afterwards.
        structureBeam.hideTieController();
        btnSlect.SetActive(false);
        torsionRebars.Clear();
        torsion_data_update = true;
        gismoBall2.gameObject.SetActive(false);
        gismoBall1.gameObject.SetActive(false);
        ADC_Rebar_count = 0;
        pos = Vector3.zero;
        pos2 =Vector3.zero;
        pointsADC_Rebar = false;
        ADC_RebarTopBot = false;
        rebarsHook.Clear();

        if (contenedorLines != null)
        {
            Destroy(contenedorLines);
        }
        contenedorLines = new GameObject("Contenedor");
        pointsBeam.Clear();
        beam = Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.structural_Beams[dropdownBeam.value];
        beam.Update();
        // The bar type dropdown resets only when no bar is selected; otherwise it keeps showing
        // the selected bar's type.
        if(torsionRebar==null&&rebarElemetns==null)
        {
            dropdownBeamADC.value = Detailing.Parameters.Beam_Long_Bars[0];
        }
        CreateBeam();
        CreateRebar();
        CreateRebar(new Vector3(0, distDespieze));
        CreateGrafica();
        Update_Vol_Weight();
        // The selected component belongs to the container just destroyed. Unity delays destruction
        // until the end of the frame, so its index can still be read here.
        if (rebarElemetns != null)
        {
            if (beam.Long_Rebar_flip[rebarElemetns.index] == 0 || beam.Long_Rebar_flip[rebarElemetns.index] == 3)
            {
                instacia.angle1Beam.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle1;
                instacia.angle2Beam.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle2;
                instacia.rebar_hook1.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook1;
                instacia.rebar_hook2.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook2;
            }
            else
            {
                instacia.angle1Beam.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle2;
                instacia.angle2Beam.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Angle1;
                instacia.rebar_hook1.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook2;
                instacia.rebar_hook2.value =(float)Detailing.Data_Static.rebars_Pieces.long_Rebar_s[instacia.beam.Long_Rebar_ind[rebarElemetns.index]].Lenght_Hook1;
            }
            EditBeamRebar.instacia.ActualizaLength(rebarElemetns);
            instacia.angle1Beam.Actualizar();
            instacia.angle2Beam.Actualizar();
            instacia.rebar_hook1.Actualizar();
            instacia.rebar_hook2.Actualizar();
            btnSlect.SetActive(true);
        }
    }
    //reiniciar la pantalla para hacer update de los datos cuando se cambien las barras
    public void Reload1()
    {
        // Drops both selections first, so the rebuild also resets the bar type dropdown.
        rebarElemetns = null;
        torsionRebar = null;
        Reload();
    }
    //Actualiza el volumen del concreto y el peso del acero.
    public void Update_Vol_Weight()
    {
        // Weights are volumes times pesoacero or pesoconcreto. Each value is rounded to 3 decimals
        // before unit conversion, using units entry 2 for volume and entry 3 for weight. Tie
        // volume 0.01234 and long volume 0.05 give a rebar total of 0.06234, shown from 0.062.
        double vol = beam.Conc_Vol;
        double volTie = beam.Vol_TieRebar.Sum();
        double volLong = beam.Vol_LongRebar.Sum();
        int decimals = 3;
        structureBeam.Tie_V.text = Units.ConvertShowUnits(2, Math.Round(volTie, decimals), 3) + " " + Detailing.configuration.Units.Items[2].GetUnitsLabel();
        structureBeam.Tie_W.text = Units.ConvertShowUnits(3, Math.Round(volTie * Detailing.Parameters.pesoacero, decimals), 3) + " " + Detailing.configuration.Units.Items[3].GetUnitsLabel();
        structureBeam.Long_V.text = Units.ConvertShowUnits(2, Math.Round(volLong, decimals), 3) +" " + Detailing.configuration.Units.Items[2].GetUnitsLabel();
        structureBeam.Long_W.text = Units.ConvertShowUnits(3, Math.Round(volLong * Detailing.Parameters.pesoacero, decimals), 3) + " " + Detailing.configuration.Units.Items[3].GetUnitsLabel();
        structureBeam.Rebar_V.text = Units.ConvertShowUnits(2, Math.Round(volLong + volTie, decimals), 3) + " " + Detailing.configuration.Units.Items[2].GetUnitsLabel();
        structureBeam.Rebar_W.text = Units.ConvertShowUnits(3, Math.Round((volLong + volTie) * Detailing.Parameters.pesoacero, decimals), 3) + " " + Detailing.configuration.Units.Items[3].GetUnitsLabel();
        structureBeam.Conc_V.text = Units.ConvertShowUnits(2, Math.Round(vol, decimals), 3) +" " + Detailing.configuration.Units.Items[2].GetUnitsLabel();
        structureBeam.Conc_W.text = Units.ConvertShowUnits(3, Math.Round(vol * Detailing.Parameters.pesoconcreto, decimals), 3) + " " + Detailing.configuration.Units.Items[3].GetUnitsLabel();
    }

    public void BtnC(int btn)
    {
        // Only supports with a nonzero bottom width change. BtnC centers the top box on P by
        // zeroing its offset.
        if (beam.cb[btn] != 0)
        {
            float ctemp = (float)beam.ct[btn];

            float cbtemp = (float)beam.cb[btn];


            beam.moveC_Top[btn] = 0;
            Reload();
        }
    }

    public void BtnR(int btn)
    {
        if (beam.cb[btn] != 0)
        {
            float ctemp = (float)beam.ct[btn];

            float cbtemp = (float)beam.cb[btn];


            // Aligns the top box's right edge with the right edge of a bottom box centered on P.
            // With cb 0.6 and ct 0.4, the offset is 0.1, so the top box ends at P + 0.3, which is
            // half of cb.
            beam.moveC_Top[btn] = cbtemp / 2 - ctemp / 2;
            Reload();
        }
    }

    public void BtnL(int btn)
    {
        if (beam.cb[btn] != 0)
        {
            float ctemp = (float)beam.ct[btn];

            float cbtemp = (float)beam.cb[btn];


            // Mirror of BtnR: with the same sizes, the offset is -0.1 and the left edges meet at P
            // - 0.3.
            beam.moveC_Top[btn] = -cbtemp / 2 + ctemp / 2;
            Reload();
        }
    }

    public void AddCtop()
    {
        // An empty field changes nothing. float.Parse follows the current culture and throws on
        // text it cannot read; the target is the support index of the box held in
        // structureBeam.col.
        if (inputFieldMoveC_Top.text != "")
        {
            beam.moveC_Top[structureBeam.col.gameObject.GetComponent<SelectIndexBeam>().index] = float.Parse(inputFieldMoveC_Top.text);
            inputFieldMoveC_Top.text = "";
            Reload();

        }
    }

    public void AddCBot()
    {
        if (inputFieldMoveC_Bot.text != "")
        {
            beam.moveC_Bot[structureBeam.col.gameObject.GetComponent<SelectIndexBeam>().index] = float.Parse(inputFieldMoveC_Bot.text);
            inputFieldMoveC_Bot.text = "";
            Reload();

        }
        // The selection and the input are cleared even when the field was empty.
        structureBeam.col = null;
        structureBeam.imputCBot.gameObject.SetActive(false);
    }
    public void BtnGraficaTop()
    {
        // Flips the flag and applies it to whichever of the four top chart objects exist; new
        // charts pick it up in CreateGrafica.
        graficaTop = !graficaTop;
        if (contenedorACTopLines != null)
        {
            contenedorACTopLines.SetActive(graficaTop);
        }
        if (contenedorACTopADCLines != null)
        {
            contenedorACTopADCLines.SetActive(graficaTop);
        }
        if (contenedorACTieTopLines != null)
        {
            contenedorACTieTopLines.SetActive(graficaTop);
        }
        if (contenedorACTieTopADCLines != null)
        {
            contenedorACTieTopADCLines.SetActive(graficaTop);
        }
    }
    public void BtnGraficaBot()
    {
        graficaBot = !graficaBot;
        if (contenedorACBotLines != null)
        {
            contenedorACBotLines.SetActive(graficaBot);
        }
        if (contenedorACBotADCLines != null)
        {
            contenedorACBotADCLines.SetActive(graficaBot);
        }
        if (contenedorACTieBotLines != null)
        {
            contenedorACTieBotLines.SetActive(graficaBot);
        }
        if (contenedorACTieBotADCLines != null)
        {
            contenedorACTieBotADCLines.SetActive(graficaBot);
        }
    }
    //Para subir el despiece de las barras
    public void BtnUpRebar()
    {
        // Moves the bar at rebarSelect with beam.Move and redraws. It then marks the bar's new
        // objects selected, because the rebuild replaced the old ones.
        beam.Move(true, rebarSelect);
        Reload();
        SelectChange(rebarSelect);
    }
    public void SelectChange(int index)
    {
        // Marks selected every bar object whose index equals rebarSelect, which covers both the
        // elevation copy and the breakdown copy.
        for (int i = 0; i < rebarsHook.Count; i++)
        {
            if (rebarsHook[i].GetComponent<ADC_Rebar>().index == rebarSelect)
            {
                rebarsHook[i].GetComponent<ADC_Rebar>().selectBool = true;
            }
        }
    }
    //Para bajar el despiece de las barras
    public void BtnDownRebar()
    {
        beam.Move(false, rebarSelect);
        Reload();
        SelectChange(rebarSelect);
    }
    //Guardar los datos de la vistas para que los pueda tomar el plugin
    public void Generate_drawings(Data draw_data)
    {
        // Null data writes nothing; otherwise Draw.JZ in the working directory is replaced with
        // the JSON text.
        if (draw_data != null)
        {
            string data = Json.SerializeToString(draw_data);
            File.WriteAllText("Draw.JZ", data);
        }

    }
    //Para cambiar los angulos de la barra que se deseea
    public void LoadAngleRebarBeam()
    {
        // Needs a selected bar. For flip 0 or 3 the fields map to angles 1 and 2 in order; for
        // other flips they are swapped, and the second angle passed is negated in both cases. Hook
        // lengths follow the same order.
        if (beam.Long_Rebar_flip[rebarElemetns.index] == 0 || beam.Long_Rebar_flip[rebarElemetns.index] == 3)
        {
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Angles(angle1Beam.value, -angle2Beam.value);
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Hooks_length(rebar_hook1.value, rebar_hook2.value);
        }
        else
        {
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Angles(angle2Beam.value, -angle1Beam.value);
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Hooks_length(rebar_hook2.value, rebar_hook1.value);
        }
        
        Reload();
        // After the rebuild, the selection is restored and the select button is shown again.
        SelectChange(rebarElemetns.index);
        btnSlect.SetActive(true);
    }
    //Para cambiar la cantidad de barras
    public void BarNumberChange()
    {
        // Both branches can run when a torsion bar and a longitudinal bar are both selected.
        // int.Parse throws if the field does not hold an integer.
        if (torsionRebar != null)
        {
            beam.Torsion_Rebar_Change_Number(torsionRebar.index, int.Parse(barNumber1.text));
            // Reload replaces the bar objects, so the loop points torsionRebar at the new
            // component whose index is indexTorsionRebar.
            Reload();
            foreach (var item in torsionRebars)
            {
                if (item.GetComponent<TorsionRebar>().index == indexTorsionRebar)
                {
                    item.GetComponent<TorsionRebar>().selectBool = true;
                    torsionRebar = item.GetComponent<TorsionRebar>();
                }
            }
            
        }

        if(rebarElemetns !=null)
        {
            // Changes the piece count on the long_Rebar_s entry; the loop then points
            // rebarElemetns at the new object found by rebarSelect.
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Rebar_number(int.Parse(barNumber1.text));
            Reload();
            foreach (var item in rebarsHook)
            {
                if (item.GetComponent<ADC_Rebar>().index == rebarSelect)
                {
                    item.GetComponent<ADC_Rebar>().selectBool = true;
                    rebarElemetns = item.GetComponent<ADC_Rebar>();
                }
            }
            
        }

           
    }
    //Para cambiar el tipo de rebar de la barra
    public void RebarChange()
    {
        if (torsionRebar != null)
        {
            // Sets the piece's rebar type to the dropdown position, which is an index into
            // configuration.rebars, then reselects the bar as in BarNumberChange.
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Torsion_Rebar_ind[torsionRebar.index]].Change_Rebar_ind(dropdownBeamADC.value);
            Reload();
            foreach (var item in torsionRebars)
            {
                if (item.GetComponent<TorsionRebar>().index == indexTorsionRebar)
                {
                    item.GetComponent<TorsionRebar>().selectBool = true;
                    torsionRebar = item.GetComponent<TorsionRebar>();
                }
            }

        }
        if (rebarElemetns != null)
        {
            Detailing.Data_Static.rebars_Pieces.long_Rebar_s[beam.Long_Rebar_ind[rebarElemetns.index]].Change_Rebar_ind(dropdownBeamADC.value);
            Reload();
            foreach (var item in rebarsHook)
            {
                if (item.GetComponent<ADC_Rebar>().index == rebarSelect)
                {
                    item.GetComponent<ADC_Rebar>().selectBool = true;
                    rebarElemetns = item.GetComponent<ADC_Rebar>();
                }
            }
            
        }
    }
    public void LoadScene(string name)
    {
        SceneManager.LoadScene(name);
    }
    public void Default()
    {
       // Replaces the stored beam with a new Structural_Beam built from its elevation data,
       // dropping all edits to it, then redraws with no longitudinal bar selected.
       beamelevation beamelevations= Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.beam[dropdownBeam.value];
        Detailing.Data_Static.Storys[dropdownStory.value].beamsconcreteelements.structural_Beams[dropdownBeam.value] = new Structural_Beam(beamelevations);
        rebarElemetns = null;
        Reload();
    }

    public void Save()
    {
        // Writes all of Detailing.Data_Static as JSON to Save.JZ in the working directory,
        // replacing any earlier file.
        File.WriteAllText("Save.JZ", Json.SerializeToString(Detailing.Data_Static));
    }
    public double p1Test = 6;
    public double p3Test = 13;
}
