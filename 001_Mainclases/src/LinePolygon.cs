using System.Collections.Generic;
using UnityEngine;

/// <summary>
/// Builds a flat strip mesh along a polyline, halfWidth to each side, in the local XZ plane.
/// </summary>
public static class LinePolygon
{
    public static Mesh CreateMesh(Vector2[] points, float halfWidth)
    {
        Mesh mesh = new Mesh();
        List<Vector3> vertices = new List<Vector3>();
        List<int> triangles = new List<int>();
        for (int i = 0; i + 1 < points.Length; i++)
        {
            Vector3 a = new Vector3(points[i].x, 0, points[i].y);
            Vector3 b = new Vector3(points[i + 1].x, 0, points[i + 1].y);
            float length = Vector3.Distance(a, b);
            if (length == 0) continue;
            // Normal of the segment in the XZ plane, scaled to the half width.
            Vector3 n = new Vector3(a.z - b.z, 0, b.x - a.x) * (halfWidth / length);
            int k = vertices.Count;
            vertices.Add(a + n);
            vertices.Add(a + n * -1);
            vertices.Add(b + n);
            vertices.Add(b + n * -1);
            // Wound so the front faces local +Y, which the callers' -90 rotation about X turns to the camera.
            triangles.AddRange(new int[] { k, k + 2, k + 1, k + 2, k + 3, k + 1 });
        }
        mesh.vertices = vertices.ToArray();
        mesh.triangles = triangles.ToArray();
        mesh.RecalculateNormals();
        return mesh;
    }
}
