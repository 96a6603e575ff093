/*
 * Builds a flat mesh for a polyline of points at Start and gives it a mesh collider. Unless
 * selection is blocked, a click toggles the line between a normal and a selected material, and
 * Escape restores the normal one. Lines tagged "Zapata" get a convex collider. Clicking one opens
 * the footing panel, closes the column panel if it was open, and refreshes the footing values.
 */
using System.Collections.Generic;
using UnityEngine;


public class Line : MonoBehaviour
{
    public Material material, materialSelect;
    public List<Vector2> points;
    public float width = 0.05f;
    public bool select, blockSelect, trigger;

    private void Start()
    {
        // points must be filled before Start, because the mesh is built only here. ManagerColunm
        // adds the points right after Instantiate.
        CreateLine(points.ToArray(), width, transform.position, material);
    }
    public Transform CreateLine(Vector2[] points, float width, Vector2 post, Material material)
    {
        MeshFilter filter = gameObject.AddComponent<MeshFilter>();
        MeshRenderer renderer = gameObject.AddComponent<MeshRenderer>();
        // LinePolygon receives half the width, so the finished strip is width wide; the default
        // 0.05 gives 0.025 on each side.
        filter.sharedMesh = LinePolygon.CreateMesh(points, width / 2);
        renderer.material = material;
        gameObject.transform.eulerAngles = new Vector3(-90, 0, 0);

        gameObject.AddComponent<MeshCollider>();

        // The tag must already be set when Start runs; ManagerColunm sets it right after
        // instantiating the footing outline.
        if (gameObject.tag == "Zapata")
        {
            gameObject.GetComponent<MeshCollider>().convex = true;
        }

        gameObject.transform.position = post;

        return gameObject.transform;

    }
    void Update()
    {
        if (!blockSelect && Input.GetKeyDown(KeyCode.Escape))
        {
            // Escape restores the material but leaves select unchanged, so the next click toggles
            // from the old select value.
            GetComponent<MeshRenderer>().material = material;
        }
    }

    private void OnMouseOver()
    {
        if (!blockSelect && Input.GetKeyDown(KeyCode.Mouse0))
        {
            select = !select;

            if (select == false)
            {
                GetComponent<MeshRenderer>().material = material;
            }
            else
            {
                GetComponent<MeshRenderer>().material = materialSelect;
            }


        }

        // Footing clicks open their panel whether or not blockSelect is set.
        if (gameObject.tag == "Zapata")
        {
            if (Input.GetKeyDown(KeyCode.Mouse0))
            {
                if (ColunmUI.instancia.container.activeSelf)
                {
                    ColunmUI.instancia.container.SetActive(false);
                    ZapataUI.instancia.container.SetActive(true);
                }
                else
                {
                    ZapataUI.instancia.container.SetActive(true);
                }

                ZapataUI.instancia.Actualizar();

            }
        }
    }
}
