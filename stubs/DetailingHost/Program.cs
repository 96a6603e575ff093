// Stand-in for the program at the other end of part 001's named pipes (the detailing host that
// starts the engine player with a model and sends it commands). Each line typed on standard input
// goes to the player as one command; each reply is printed.
using System;
using System.Diagnostics;
using System.IO;
using System.IO.Pipes;
using System.Text;

namespace DetailingHost
{
    public static class Program
    {
        public static int Main(string[] args)
        {
            if (args.Length < 2)
            {
                Console.Error.WriteLine("usage: DetailingHost.exe <model> <player.exe>");
                return 2;
            }
            string model = Path.GetFullPath(args[0]);
            string player = Path.GetFullPath(args[1]);
            string guid = Guid.NewGuid().ToString();
            using (NamedPipeServerStream listen = new NamedPipeServerStream("ServidorListen" + guid, PipeDirection.InOut))
            using (NamedPipeServerStream write = new NamedPipeServerStream("ServidorWrite" + guid, PipeDirection.InOut))
            {
                Process process = Process.Start(new ProcessStartInfo("mono", "\"" + player + "\" \"directoryJZ-" + model + "\" PipeGuid-" + guid)
                {
                    UseShellExecute = false,
                    WorkingDirectory = Path.GetDirectoryName(player)
                });
                listen.WaitForConnection();
                write.WaitForConnection();
                string line;
                while ((line = Console.ReadLine()) != null)
                {
                    Write(write, model + "|" + line);
                    string reply = Read(listen);
                    Console.WriteLine(reply);
                    if (line.StartsWith("change dir-") && reply == "WorkDone") model = line.Substring(11);
                }
                if (!process.HasExited) process.Kill();
                process.WaitForExit();
            }
            return 0;
        }

        // A frame is a 2-byte big-endian length, then UTF-16LE text.
        static void Write(Stream stream, string text)
        {
            byte[] bytes = Encoding.Unicode.GetBytes(text);
            stream.WriteByte((byte)(bytes.Length / 256));
            stream.WriteByte((byte)(bytes.Length & 255));
            stream.Write(bytes, 0, bytes.Length);
            stream.Flush();
        }

        static string Read(Stream stream)
        {
            int len = stream.ReadByte() * 256;
            len += stream.ReadByte();
            byte[] bytes = new byte[len];
            for (int n = 0; n < len;) n += stream.Read(bytes, n, len - n);
            return Encoding.Unicode.GetString(bytes);
        }
    }
}
