/*
 * Connects to a local named-pipe server identified by a guid and runs a command loop over it. One
 * pipe is used for sending and one for receiving. Each message is length-prefixed UTF-16 through
 * StreamString. A chain of BackgroundWorkers reads one command at a time and hands it to
 * checkcommand. checkcommand applies the command to Detailing's static data or files and always
 * sends one reply: "WorkDone", "SavedModel" or "Error".
 */
using System;
using UnityEngine;
using System.ComponentModel;
using System.IO.Pipes;
using System.IO;
using System.Text;
using Main_clases;

public class SendAndRecieve : MonoBehaviour
{
   
    private BackgroundWorker backgroundWorker;
    private NamedPipeClientStream clientewrite;
    private NamedPipeClientStream clientelisten;
    private BackgroundWorker backgroundReader;
   public bool PipesLoaded=false;
    public static SendAndRecieve instancia=new SendAndRecieve();
    
    public  void LoadPipes(string guid)
    {
        // PipesLoaded makes later calls do nothing, so only one pair of pipes and one reader chain
        // exist.
        if (!PipesLoaded)
        {
                // The names are crossed: this client writes into the server's "Listen" pipe and
                // reads from its "Write" pipe.
                clientewrite = new NamedPipeClientStream("ServidorListen" + guid);
                clientelisten = new NamedPipeClientStream("ServidorWrite" + guid);
            
            // Connect with no timeout blocks until the server side of each pipe is available.
            clientewrite.Connect();
            clientelisten.Connect();
            PipesLoaded = true;
            backgroundReader = new BackgroundWorker();
            backgroundReader.DoWork += new DoWorkEventHandler(RecieveTextFromServer);
            backgroundReader.WorkerReportsProgress = true;
            backgroundReader.RunWorkerAsync();

        }
        
    }
    public  void SendtextToSever(string msg)
    {
            // Any failure is swallowed, so callers get no sign that a send did not happen.
            try
            {

                StreamString ss = new StreamString(clientewrite);
                clientewrite.Flush();
                ss.WriteString(msg);
            }
            catch (Exception)
            {
            }
        
    }

    /// <summary>
    /// Handles exactly one message, then starts a fresh BackgroundWorker running this same method
    /// to wait for the next. The loop ends only when a read fails with nothing received and the
    /// pipe is no longer connected.
    /// </summary>
    public  void RecieveTextFromServer(System.Object sender, DoWorkEventArgs e)
    {
        string msg=null;
            try
            {
                StreamString ss = new StreamString(clientelisten);
                msg = ss.ReadString();
                clientelisten.Flush();
                checkcommand(msg);
            
            }
            catch (Exception)
            {
                // A failure after a message was read, such as in checkcommand, is answered with
                // "Error". A failed read on a still-connected pipe falls through and keeps the
                // loop going.
                if (msg != null)
                {
                    SendtextToSever("Error");
                }
                else if (!clientelisten.IsConnected)
                {
                    return;
                }
            }

            
            backgroundReader = new BackgroundWorker();
            backgroundReader.DoWork += new DoWorkEventHandler(RecieveTextFromServer);
            backgroundReader.WorkerReportsProgress = true;
            backgroundReader.WorkerSupportsCancellation = true;
            backgroundReader.RunWorkerAsync();
      
    }
    /// <summary>
    /// Every command must start with the current Detailing.Save_dir followed by one separator
    /// character. A shorter command makes Substring throw, and the caller then replies "Error". A
    /// prefix that does not match, or an unknown command, replies "Error".
    /// </summary>
    public void checkcommand(string command)
    {
        string d = command.Substring(0, Detailing.Save_dir.Length);
        string r = "Error";
        if (d == Detailing.Save_dir)
        {
            if (command.Contains("change dir-"))
            {
                // Skips the prefix, the separator and the 11 characters of "change dir-". With
                // Save_dir "abc", "abc change dir-xyz" gives the substring from index 15, "xyz".
                Detailing.Save_dir = command.Substring(Detailing.Save_dir.Length+12);
                r = "WorkDone";
            }
            else
            {
                command = command.Substring(Detailing.Save_dir.Length + 1);
                switch (command)
                {
                    default:
                        break;
                    case "save unity":
                        // Serializes the whole Data_Static model to JSON and overwrites the file
                        // at Save_dir.
                        string json = GameDevWare.Serialization.Json.SerializeToString(Main_clases.Detailing.Data_Static);
                        System.IO.File.WriteAllText(Main_clases.Detailing.Save_dir, json);
                        r = "SavedModel";
                        break;
                        case "recalculate beams":
                        for (int i = 0; i < Detailing.Data_Static.Storys.Count; i++)
                        {
                            for(int j = 0; j< Detailing.Data_Static.Storys[i].beamsconcreteelements.structural_Beams.Count; j++)
                      
                            {

                                    // Rebuilds each Structural_Beam from the beam at the same
                                    // index. The beam list must be at least as long as
                                    // structural_Beams.
                                    Detailing.Data_Static.Storys[i].beamsconcreteelements.structural_Beams[j]
                                    =new Structural_Beam(Detailing.Data_Static.Storys[i].beamsconcreteelements.beam[j]);
                              
                            }
                        }
                        StruturalBeam.UpdateScene = true;
                        r = "WorkDone";

                        break;
                    case "load configuration":
                        Detailing.Read_config();
                        StruturalBeam.UpdateScene = true;
                        FrameSections.UpdateScene = true;
                        ManagerColunm.UpdateScene = true;

                        r = "WorkDone";
                        break;
                    case "load parameters":
                        Detailing.Read_Parameters();
                        StruturalBeam.UpdateScene = true;
                        FrameSections.UpdateScene = true;
                        ManagerColunm.UpdateScene = true;
                        r = "WorkDone";
                        break;

                }
            }

          
        }
        SendtextToSever(r);
    }
   
}

/// <summary>
/// Frames strings as a 2-byte big-endian length followed by that many bytes of UTF-16 text.
/// </summary>
public class StreamString
{
    private Stream ioStream;
    private UnicodeEncoding streamEncoding;

    public StreamString(Stream ioStream)
    {
        this.ioStream = ioStream;
        streamEncoding = new UnicodeEncoding();
    }

    public string ReadString()
    {
        int len = 0;

        // Reassembles the high and low length bytes. For example, 0x01 then 0x02 gives 258 bytes.
        len = ioStream.ReadByte() * 256;
        len += ioStream.ReadByte();
        var inBuffer = new byte[len];
        ioStream.Read(inBuffer, 0, len);

        return streamEncoding.GetString(inBuffer);
    }

    public int WriteString(string outString)
    {
        byte[] outBuffer = streamEncoding.GetBytes(outString);
        int len = outBuffer.Length;
        // A payload over 65535 bytes is cut at that length, because the header can only hold 16
        // bits.
        if (len > UInt16.MaxValue)
        {
            len = (int)UInt16.MaxValue;
        }
        ioStream.WriteByte((byte)(len / 256));
        ioStream.WriteByte((byte)(len & 255));
        ioStream.Write(outBuffer, 0, len);
        ioStream.Flush();

        // Reports the full encoded length plus the 2 header bytes. For "hi" that is 4 + 2 = 6.
        return outBuffer.Length + 2;
    }
}
