/*
 * Moves and zooms a camera view. The scroll wheel changes the minimap camera's orthographic size
 * by one step per frame, and the Horizontal and Vertical axes pan at speed units per second.
 * cameramove(1) pans the view while the middle mouse button is held.
 */
using UnityEngine;

public class BeamCamera : MonoBehaviour
{
    public float speed;
    public Camera minimap;
    /// <summary>
    /// Size before the latest zoom step.
    /// </summary>
    public float pastsize;
    Vector2 mouseposstart;
    Vector2 previousmousepos;
    Vector2 currentmousepos;
    void Awake()
    {
        pastsize = minimap.orthographicSize;
    }

    void Update()
    {
        // The size stays within 1 to 99: at 99 it no longer grows, and at 1 it no longer shrinks.
        if (Input.GetAxis("Mouse ScrollWheel") < 0 && minimap.orthographicSize < 99)
        {
            pastsize = minimap.orthographicSize;
            minimap.orthographicSize += 1;
        }
        else if (Input.GetAxis("Mouse ScrollWheel") > 0 && minimap.orthographicSize > 1)
        {
            pastsize = minimap.orthographicSize;
            minimap.orthographicSize -= 1;
        }
        transform.Translate(Input.GetAxis("Horizontal") * speed * Time.deltaTime, Input.GetAxis("Vertical") * speed * Time.deltaTime, 0);
        
        cameramove(1);
    }


    void cameramove(int metod)
    {
        if (metod == 0)
        {
            if (Input.GetMouseButton(0))
            {
                transform.Translate(-Input.GetAxisRaw("Mouse X") * speed * Time.deltaTime, -Input.GetAxisRaw("Mouse Y") * speed * Time.deltaTime, 0);
            }
        }
        if (metod == 1)
        { 
            if (Input.GetMouseButtonDown(2))
            {
                mouseposstart = new Vector2(Input.mousePosition.x, Input.mousePosition.y);
                currentmousepos = new Vector2(Input.mousePosition.x, Input.mousePosition.y);
                // The cursor is hidden during the drag and shown again once the button is up.
                Cursor.visible = false;
            }
            if (Input.GetMouseButton(2))
            {
                previousmousepos = new Vector2(Input.mousePosition.x, Input.mousePosition.y);
                // Moves by the frame's mouse delta in pixels times deltaTime, opposite to the
                // drag. A 10 px move to the right gives -10 * deltaTime in x.
                transform.Translate((currentmousepos.x - previousmousepos.x) * Time.deltaTime,(currentmousepos.y - previousmousepos.y) * Time.deltaTime , 0);
                currentmousepos = new Vector2(Input.mousePosition.x, Input.mousePosition.y);
            }
            else
            {
                Cursor.visible = true;
            }
        }
    }
}
