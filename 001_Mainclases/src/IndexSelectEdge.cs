/*
 * Lets the user pick frame-section edges by clicking them, recording the picks in the shared
 * FrameSections singleton. Each click is routed by the frame's mode flags and by which list
 * (circle, top, bottom, right or left) holds the clicked object. It then adds objects to
 * edgeSelect, adds indexes to one of the index lists and increments countSelect. Highlighting sets
 * the select material on an edge's grandchild renderer and sets that edge's select flag, which
 * makes later clicks on it do nothing. Start must run before any click, since it fetches the frame
 * and the materials.
 */
using System.Collections.Generic;
using UnityEngine;

public class IndexSelectEdge : MonoBehaviour
{
    /// <summary>
    /// Overwritten in Start with the renderer on the first child's first child, the same path used
    /// to highlight other edges.
    /// </summary>
    public MeshRenderer meshRenderer;
    private Material materialSelect;
    private Material materialNormal;
    
    private FrameSections frame;
    
    /// <summary>
    /// Position of this edge in whichever frame list matched on the latest click.
    /// </summary>
    private int index;
    /// <summary>
    /// Once true, OnMouseDown ignores this edge; clicks on other edges also set it through
    /// Select_All and the SelectAll helpers.
    /// </summary>
    public bool select;

    private void Start()
    {
        frame = FrameSections.instacia;
        meshRenderer = transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>();
        materialSelect = Resources.Load<Material>("Select_Edge");
        materialNormal = Resources.Load<Material>("Material_Line");
    }

    private void OnMouseDown()
    {   if(!select)
        {
            // SELECTION OF THE ENVELOPE
            if(frame.edgeSelectCircle.Count > 1&& frame.createHookbool&&!select)
            {
                // Circle mode only: it needs more than one circle edge and this edge in that list,
                // and it records this edge's circle position in indexCircle.
                if(meshRenderer.material != materialSelect&&frame.edgeSelectCircle.Contains(this.gameObject))
                {
                    index = frame.edgeSelectCircle.IndexOf(this.gameObject);        // Index of the selected object
                    meshRenderer.material = materialSelect;
                    frame.edgeSelect.Add(this.gameObject);
                    frame.indexCircle.Add(index);
                    select = true;
                    frame.countSelect+=1;
                }
            }
            // SELECCION DE LONGITUDINAL
            else if(frame.createTie || frame.createHookbool)
            {
                // Skips edges already in edgeSelect so a pair is not added twice.
                if(!frame.edgeSelect.Contains(this.gameObject))
                {

                    // SELECCION DE TOP Y BOTTOM
                    // SELECCIONA DESDE
                    if(frame.edgeSelect_H_Top.Count == frame.edgeSelect_H_Bot.Count)
                    {
                        // The top and bottom lists are the same length here, so the index found in
                        // one list fetches the paired edge at the same position in the other.
                        // Clicking bottom edge 2 adds it and top edge 2 to edgeSelect and stores 2
                        // in indexTopBot.
                        if(frame.edgeSelect_H_Bot.Contains(this.gameObject))
                        {
                            frame.edgeSelect.Add(this.gameObject); 
                            index = frame.edgeSelect_H_Bot.IndexOf(this.gameObject);
                            frame.edgeSelect.Add(frame.edgeSelect_H_Top[index]);
                            Select_All(this.gameObject, index);
                            frame.indexTopBot.Add(index);
                        }
                        if(frame.edgeSelect_H_Top.Contains(this.gameObject))
                        {
                            frame.edgeSelect.Add(this.gameObject); 
                            index = frame.edgeSelect_H_Top.IndexOf(this.gameObject);
                            frame.edgeSelect.Add(frame.edgeSelect_H_Bot[index]);
                            Select_All(this.gameObject,index);
                            frame.indexTopBot.Add(index);
                        }
                    }
                    // NORMAL
                    else
                    {
                        // Reached only when the top and bottom lists differ in length. A top edge
                        // is recorded in indexBeam with 3 in indexBeamE, and a bottom edge with 1.
                        // Every right and left edge is highlighted, plus every top and bottom edge
                        // in tie mode.
                        if(frame.edgeSelect_H_Top.Contains(this.gameObject))
                        {
                            index = frame.edgeSelect_H_Top.IndexOf(this.gameObject);        // Index of the selected object
                            meshRenderer.material = materialSelect;
                            frame.edgeSelect.Add(this.gameObject);
                            frame.indexBeam.Add(index);
                            frame.indexBeamE.Add(3);
                            select = true;

                            SelectAllLR();
                            if(frame.createTie){
                                SelectAllTopBot();
                            }
                        }
                        if(frame.edgeSelect_H_Bot.Contains(this.gameObject))
                        {
                            index = frame.edgeSelect_H_Bot.IndexOf(this.gameObject);        // Index of the selected object
                            meshRenderer.material = materialSelect;
                            frame.edgeSelect.Add(this.gameObject);
                            frame.indexBeam.Add(index);
                            frame.indexBeamE.Add(1);
                            select = true;

                            SelectAllLR();
                            if(frame.createTie){
                                SelectAllTopBot();
                            }
                        }
                    }
                        
                    // SELECCIA DE LAS ESQUINAS
                    if(frame.edgeSelect_W_R.Contains(this.gameObject))
                    {
                        // Corner edges are checked after either top/bottom branch. Right and left
                        // lists are paired by position just like top and bottom, so the left list
                        // needs an entry at the right edge's index, and that shared index goes
                        // into indexRL.
                        frame.edgeSelect.Add(this.gameObject);        // Index of the selected object  
                        index = frame.edgeSelect_W_R.IndexOf(this.gameObject);
                        frame.edgeSelect.Add(frame.edgeSelect_W_L[index]);
                        Select_All(this.gameObject,index);
                        frame.indexRL.Add(index);
                        
                    }
                    if(frame.edgeSelect_W_L.Contains(this.gameObject))
                    {
                        frame.edgeSelect.Add(this.gameObject);
                        index = frame.edgeSelect_W_L.IndexOf(this.gameObject);//Index of the selected object
                        frame.edgeSelect.Add(frame.edgeSelect_W_R[index]);
                        Select_All(this.gameObject, index);
                        frame.indexRL.Add(index);
                    }
                    // Counted once per click in this branch, even if the edge matched none of the
                    // lists.
                    frame.countSelect+=1;
                }
            }
            
        }
        
    }

    /// <summary>
    /// Highlights edges across all four side lists around the clicked edge. For each list, only the
    /// entry at index is marked if the clicked edge sits in its partner list; otherwise the whole
    /// list is marked. Clicking bottom edge 2 marks every bottom edge, only top edge 2, and every
    /// right and left edge. Clicking right edge 1 marks all top, bottom and right edges and only
    /// left edge 1. index must be valid in the partner list.
    /// </summary>
    public void Select_All(GameObject select, int index)
    {
        if(!frame.edgeSelect_H_Top.Contains(select))                       //Select all of the List
        {
            foreach( GameObject obj in frame.edgeSelect_H_Bot)
            {
                obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
                obj.GetComponent<IndexSelectEdge>().select = true;
            }
        }
        else
        {
            frame.edgeSelect_H_Bot[index].transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            frame.edgeSelect_H_Bot[index].GetComponent<IndexSelectEdge>().select = true;
        }
        
        if(!frame.edgeSelect_H_Bot.Contains(select))          //Most important on the selection of the Dots for Hooks
        {
            foreach( GameObject obj in frame.edgeSelect_H_Top)
            {
                obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
                obj.GetComponent<IndexSelectEdge>().select = true;
            }
        }
        else
        {
            frame.edgeSelect_H_Top[index].transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            frame.edgeSelect_H_Top[index].GetComponent<IndexSelectEdge>().select = true;
        }

        if(!frame.edgeSelect_W_L.Contains(select))                    //Most important on the selection of the Dots for Hooks
        {
            foreach( GameObject obj in frame.edgeSelect_W_R)
            {
                obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
                obj.GetComponent<IndexSelectEdge>().select = true;
            }
        }
        else
        {
            frame.edgeSelect_W_R[index].transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            frame.edgeSelect_W_R[index].GetComponent<IndexSelectEdge>().select = true;
        }

        if(!frame.edgeSelect_W_R.Contains(select))
        {
            foreach( GameObject obj in frame.edgeSelect_W_L)
            {
                obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
                obj.GetComponent<IndexSelectEdge>().select = true;
            }
        }
        else
        {
            frame.edgeSelect_W_L[index].transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            frame.edgeSelect_W_L[index].GetComponent<IndexSelectEdge>().select = true;
        }
        
    }

    /// <summary>
    /// Marks every top and bottom edge as selected; used in tie mode.
    /// </summary>
    private void SelectAllTopBot()
    {
        // SELECCION EN TODO EL TOP Y EN TODO EL BOT
        foreach( GameObject obj in frame.edgeSelect_H_Top)
        {
            obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            obj.GetComponent<IndexSelectEdge>().select = true;
        }
        foreach( GameObject obj in frame.edgeSelect_H_Bot)
        {
            obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            obj.GetComponent<IndexSelectEdge>().select = true;
        }
    }
    /// <summary>
    /// Marks every right and left edge as selected, whatever edge was clicked.
    /// </summary>
    private void SelectAllLR()
    {
        
        // SELECCION EN TODO EL RIGHT Y EN TODO EL LEFT
        foreach( GameObject obj in frame.edgeSelect_W_R)
        {
            obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            obj.GetComponent<IndexSelectEdge>().select = true;
        }
        foreach( GameObject obj in frame.edgeSelect_W_L)
        {
            obj.transform.GetChild(0).GetChild(0).GetComponent<MeshRenderer>().material = materialSelect;
            obj.GetComponent<IndexSelectEdge>().select = true;
        }
    }
}
