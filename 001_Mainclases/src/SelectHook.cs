/*
 * Makes a hook piece in the frame-section view clickable. A click toggles its selection, shows its
 * two angles in the frame's angle fields and sets frame.indexRebar's value. Pressing Delete while
 * it is selected removes the hook and rebuilds the section.
 */
using UnityEngine;
using UnityEngine.Events;


public class SelectHook : MonoBehaviour
{
    public int index;
    public int indexRebar;
    public Material materialSelect;
    public Material materialNormal;


    private FrameSections frame;
    
    public bool select;


    private void Start()
    {
        frame = FrameSections.instacia;
        materialSelect = Resources.Load<Material>("Select");
        materialNormal = Resources.Load<Material>("Material_Line");
        
    }

    private void Update()
    {
        if(Input.GetKeyDown(KeyCode.Delete) && select == true)
        {
            frame.HookDelete(frame.indexFrameSections.value, index);
            frame.CreateFrameSection();
        }
        // The material follows select every frame, so toggles made by other code show up too.
        GetComponent<MeshRenderer>().material = select ? materialSelect : materialNormal;
    }
    private void OnMouseDown()
    {
        select = !select;
        // Maps this hook's position in the current section to its slot in the shared hook list,
        // which holds the angles.
        int i = frame.ReturnHookIndexs(frame.indexFrameSections.value, index);
        frame.angleA.text = Main_clases.Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[i].Angle1 + "";
        frame.angleB.text = Main_clases.Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[i].Angle2 + "";

        // The angles are truncated to whole numbers in ImputFieldNum.value, while the text shows
        // them untruncated.
        frame.angleA.transform.GetComponent<ImputFieldNum>().value = (int)Main_clases.Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[i].Angle1;
        frame.angleB.transform.GetComponent<ImputFieldNum>().value = (int)Main_clases.Detailing.Data_Static.rebars_Pieces.hook_Rebar_s[i].Angle2;
        frame.DeselectionObje(this.gameObject.transform);
        frame.indexRebar.value = indexRebar;
    }

}
