using System.Collections.Generic;
using UnityEngine;

public class StrutureZapata : MonoBehaviour
{
    public List<Vector2> points = new List<Vector2>();
    public float dx, dy, dz, df;
    public GameObject theObj;
    // Start is called before the first frame update
    void Start()
    {
        GameObject _obj = Instantiate(Resources.Load<GameObject>("Cube"), this.transform);
        _obj.GetComponent<MeshRenderer>().material = Resources.Load<Material>("Concrete");
        // Plan size dx by dy and thickness dz: Unity's Y axis is up, so dz goes to Y and dy to Z.
        _obj.transform.localScale = new Vector3(dx, dz, dy);
    }

    // Update is called once per frame
    void Update()
    {
        
    }
}
