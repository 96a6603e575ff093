/*
 * A left click over this point adds its transform once to StruturalBeam.pointsTorsionRebar and
 * turns its sprite green. Clicking a point that is already listed does nothing.
 */
using UnityEngine;

public class AddTorsionRebarPoints : MonoBehaviour
{
    public int index;
    void Start()
    {
        
    }

    void Update()
    {
        
    }
    private void OnMouseOver()
    {
        if (Input.GetKeyDown(KeyCode.Mouse0))
        {
            if (!StruturalBeam.instacia.pointsTorsionRebar.Contains(transform))
            {
                GetComponent<SpriteRenderer>().color = Color.green;
                StruturalBeam.instacia.pointsTorsionRebar.Add(transform);
            }


        }
    }
}
