/*
 * Makes a tie piece in the frame-section view clickable. A click toggles its selection, clears
 * other selections through the frame and sets frame.indexRebar's value. Delete on a selected tie
 * removes it and rebuilds the section.
 */
using UnityEngine;
using UnityEngine.Events;


public class SelectTie : MonoBehaviour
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
            // The tie at index 0 is never deleted; Delete just unselects it.
            if(index != 0)
            {
                frame.TieDelete(frame.indexFrameSections.value, index);
                frame.CreateFrameSection();
            }else{
                select = !select;
            }
        }
        GetComponent<MeshRenderer>().material = select ? materialSelect : materialNormal;
    }
    private void OnMouseDown()
    {
        select = !select;
        frame.DeselectionObje(this.gameObject.transform);
        frame.indexRebar.value = indexRebar;
    }

}
