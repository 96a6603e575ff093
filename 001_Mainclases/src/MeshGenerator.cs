/*
 * Replaces its GameObject's mesh at Start with an axis-aligned cube spanning 0 to 1 on each axis,
 * built from eight shared corner vertices and twelve triangles.
 */
using UnityEngine;

[RequireComponent(typeof(MeshFilter))]
[RequireComponent(typeof(MeshRenderer))]
public class MeshGenerator : MonoBehaviour
{
    private void Start()
    {
        CreateCube();
    }

    private void CreateCube()
    {
        Vector3[] _vertices = new Vector3[]{ new Vector3(0,0,0), //0
                                            new Vector3(1,0,0), //1
                                            new Vector3(1,1,0), //2
                                            new Vector3(0,1,0), //3
                                            new Vector3(0,1,1), //4
                                            new Vector3(1,1,1), //5
                                            new Vector3(1,0,1), //6
                                            new Vector3(0,0,1), //7
        };

        int[] _tri = new int[]{0,2,1,
                              0,3,2,
                              2,3,4,
                              2,4,5,
                              1,2,5,
                              1,5,6,
                              0,7,4,
                              0,4,3,
                              5,4,7,
                              5,7,6,
                              0,6,7,
                              0,1,6
                              };

        // Reading .mesh gives this object its own mesh instance, so the edit does not reach other
        // objects that use the same shared mesh.
        Mesh _mesh = GetComponent<MeshFilter>().mesh;
        _mesh.Clear();

        _mesh.vertices = _vertices;
        _mesh.triangles = _tri;

        // Each corner is shared by three faces, so the computed normals are averaged at every
        // vertex instead of staying flat per face.
        _mesh.RecalculateNormals();
    }
}
