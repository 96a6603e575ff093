/*
 * Keeps two button images in step with the beam's top and bottom line containers. Each frame, an
 * image shows the Active sprite while its container is hidden and the Desactive sprite while it is
 * shown. A null container leaves its image unchanged.
 */
using UnityEngine;
using UnityEngine.UI;

public class GraficaButton : MonoBehaviour
{
    public StruturalBeam beam;

    public Image btnTop;
    public Image btnBot;

    public Sprite btnTopActive;
    public Sprite btnTopDesactive;
    public Sprite btnBotActive;
    public Sprite btnBotDesactive;
    void Start()
    {
        
    }

    void Update()
    {
        if (beam.contenedorACTopLines != null)
        {
            if (!beam.contenedorACTopLines.activeSelf)
            {
                btnTop.sprite = btnTopActive;
            }
            else
            {
                btnTop.sprite = btnTopDesactive;
            }
           
        }
        if (beam.contenedorACBotLines != null)
        {
            if (!beam.contenedorACBotLines.activeSelf)
            {
                btnBot.sprite = btnBotActive;
            }
            else
            {
                btnBot.sprite = btnBotDesactive;
            }
        }
    }
}
