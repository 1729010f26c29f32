// Stand-in for the FTP server that publishes the DXF template updates (006 PribeVo FTPclient, 007 Options
// tab 4). Serves the files of one folder, read-only, on 127.0.0.1 with the commands FtpWebRequest sends:
// USER, PASS, SYST, FEAT, OPTS, PWD, CWD, TYPE, PASV, LIST, NLST, MDTM, SIZE, RETR, NOOP, QUIT.
// Run: mono FtpServer.exe <folder> [port]   (port 2121 by default).
using System;
using System.Globalization;
using System.IO;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Threading;

namespace FtpServer
{
    /// <summary>
    /// Each control connection gets its own background thread, which reads one command per line.
    /// USER, PASS, CWD, TYPE and OPTS only get success replies, so any password is accepted and the
    /// directory stays at the root. LIST, NLST and RETR need a PASV first; each PASV opens a
    /// listener on a free loopback port, and the next transfer uses it once and then closes it.
    /// File names are matched ignoring case, and any folder parts of the name are dropped.
    /// </summary>
    public class Server
    {
        readonly string folder;
        readonly TcpListener listener;

        public Server(string folder, int port)
        {
            this.folder = Path.GetFullPath(folder);
            listener = new TcpListener(IPAddress.Loopback, port);
        }

        public int Port => ((IPEndPoint)listener.LocalEndpoint).Port;

        public void Start()
        {
            listener.Start();
            new Thread(() =>
            {
                try { while (true) { var c = listener.AcceptTcpClient(); new Thread(() => Session(c)) { IsBackground = true }.Start(); } }
                catch (SocketException) { } catch (ObjectDisposedException) { }
            }) { IsBackground = true }.Start();
        }

        public void Stop() => listener.Stop();

        static void Main(string[] args)
        {
            var server = new Server(args.Length > 0 ? args[0] : ".", args.Length > 1 ? int.Parse(args[1]) : 2121);
            server.Start();
            Console.WriteLine($"Serving {server.folder} on ftp://127.0.0.1:{server.Port}/");
            Thread.Sleep(Timeout.Infinite);
        }

        /// <summary>The served file a path names (folder parts dropped), or null.</summary>
        string FilePath(string arg)
        {
            string name = Path.GetFileName((arg ?? "").Replace('\\', '/').TrimEnd('/'));
            if (name == "" || name == "." || name == "..") return null;
            var match = Directory.GetFiles(folder).FirstOrDefault(f => string.Equals(Path.GetFileName(f), name, StringComparison.OrdinalIgnoreCase));
            return match;
        }

        void Session(TcpClient client)
        {
            TcpListener passive = null;
            using (client)
            using (var stream = client.GetStream())
            {
                var reader = new StreamReader(stream, Encoding.ASCII);
                var writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
                writer.WriteLine("220 DXF template server ready");
                try
                {
                    string line;
                    while ((line = reader.ReadLine()) != null)
                    {
                        int space = line.IndexOf(' ');
                        string cmd = (space < 0 ? line : line.Substring(0, space)).ToUpperInvariant();
                        string arg = space < 0 ? "" : line.Substring(space + 1).Trim();
                        string file;
                        switch (cmd)
                        {
                            case "USER": writer.WriteLine("331 Password required"); break;
                            case "PASS": writer.WriteLine("230 Logged in"); break;
                            case "SYST": writer.WriteLine("215 UNIX Type: L8"); break;
                            case "FEAT": writer.WriteLine("211-Features:"); writer.WriteLine(" MDTM"); writer.WriteLine(" SIZE"); writer.WriteLine("211 End"); break;
                            case "OPTS": writer.WriteLine("200 OK"); break;
                            case "PWD": writer.WriteLine("257 \"/\" is the current directory"); break;
                            case "CWD": writer.WriteLine("250 OK"); break;
                            case "TYPE": writer.WriteLine("200 Type set"); break;
                            case "NOOP": writer.WriteLine("200 OK"); break;
                            case "PASV":
                                passive?.Stop();
                                passive = new TcpListener(IPAddress.Loopback, 0);
                                passive.Start();
                                int p = ((IPEndPoint)passive.LocalEndpoint).Port;
                                writer.WriteLine($"227 Entering Passive Mode (127,0,0,1,{p / 256},{p % 256})");
                                break;
                            case "LIST":
                            case "NLST":
                                var files = Directory.GetFiles(folder).Select(f => new FileInfo(f)).OrderBy(f => f.Name);
                                var text = new StringBuilder();
                                foreach (var f in files)
                                    text.Append(cmd == "NLST" ? f.Name : string.Format(CultureInfo.InvariantCulture,
                                        "-rw-r--r-- 1 ftp ftp {0,10} {1:MMM dd HH:mm} {2}", f.Length, f.LastWriteTimeUtc, f.Name)).Append("\r\n");
                                Send(writer, ref passive, Encoding.ASCII.GetBytes(text.ToString()));
                                break;
                            case "MDTM":
                                file = FilePath(arg);
                                writer.WriteLine(file == null ? "550 No such file" : "213 " + File.GetLastWriteTimeUtc(file).ToString("yyyyMMddHHmmss", CultureInfo.InvariantCulture));
                                break;
                            case "SIZE":
                                file = FilePath(arg);
                                writer.WriteLine(file == null ? "550 No such file" : "213 " + new FileInfo(file).Length);
                                break;
                            case "RETR":
                                file = FilePath(arg);
                                if (file == null) writer.WriteLine("550 No such file");
                                else Send(writer, ref passive, File.ReadAllBytes(file));
                                break;
                            case "QUIT": writer.WriteLine("221 Bye"); return;
                            default: writer.WriteLine("502 Command not implemented"); break;
                        }
                    }
                }
                catch (IOException) { }
                finally { passive?.Stop(); }
            }
        }

        static void Send(StreamWriter writer, ref TcpListener passive, byte[] data)
        {
            if (passive == null) { writer.WriteLine("425 Use PASV first"); return; }
            writer.WriteLine("150 Opening data connection");
            using (var data_client = passive.AcceptTcpClient())
            using (var s = data_client.GetStream()) s.Write(data, 0, data.Length);
            passive.Stop();
            passive = null;
            writer.WriteLine("226 Transfer complete");
        }
    }
}
