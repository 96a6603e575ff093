using UnityEngine;
using UnityEngine.UI;

public class TextIdiomas : MonoBehaviour
{
    public Text text;
    // Start is called before the first frame update
    void Start()
    {
        // Overwrites any Text assigned in the inspector with the one on this object.
        text = GetComponent<Text>();        
    }

    // Update is called once per frame
    void Update()
    {
        
    }
}
