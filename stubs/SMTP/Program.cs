// Stand-in for the SMTP server that frmMail (007) sends the job file through (System.Net.Mail.SmtpClient to the
// host that the MailSettings\SMTPClient registry value names). Listens on 127.0.0.1, answers the commands
// SmtpClient sends (EHLO/HELO, STARTTLS, AUTH LOGIN/PLAIN, MAIL, RCPT, DATA, RSET, NOOP, QUIT) and saves each message whole
// (headers, body, MIME attachments) as <n>.eml in the given folder. (The netDumbster package fails under Mono on
// messages with attachments, so this is written here.)
// Run: mono SmtpServer.exe <folder> [port] [certificate.pfx [password]]   (port 25 by default, the port SmtpClient(host)
// uses). frmMail logs in only over STARTTLS; with a certificate (one the client trusts) the stand-in offers it.
using System;
using System.IO;
using System.Net;
using System.Net.Security;
using System.Net.Sockets;
using System.Security.Cryptography.X509Certificates;
using System.Text;
using System.Threading;

namespace SmtpServer
{
    public static class Program
    {
        static int count;
        static X509Certificate2 certificate;

        public static void Main(string[] args)
        {
            string folder = Path.GetFullPath(args.Length > 0 ? args[0] : "mail");
            int port = args.Length > 1 ? int.Parse(args[1], System.Globalization.CultureInfo.InvariantCulture) : 25;
            if (args.Length > 2) certificate = new X509Certificate2(args[2], args.Length > 3 ? args[3] : "");
            Directory.CreateDirectory(folder);
            TcpListener listener = new TcpListener(IPAddress.Loopback, port);
            listener.Start();
            Console.WriteLine("SMTP on 127.0.0.1:{0}, saving to {1}", port, folder);
            while (true)
            {
                TcpClient client = listener.AcceptTcpClient();
                new Thread(() => Serve(client, folder)) { IsBackground = true }.Start();
            }
        }

        static void Serve(TcpClient client, string folder)
        {
            using (client)
            using (NetworkStream stream = client.GetStream())
            {
                StreamReader reader = new StreamReader(stream, Encoding.ASCII);
                StreamWriter writer = new StreamWriter(stream, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
                writer.WriteLine("220 localhost SMTP stand-in ready");
                string line;
                while ((line = reader.ReadLine()) != null)
                {
                    string command = line.Length < 4 ? line.ToUpperInvariant() : line.Substring(0, 4).ToUpperInvariant();
                    switch (command)
                    {
                        case "EHLO":
                            writer.WriteLine("250-localhost");
                            if (certificate != null && !(reader.BaseStream is SslStream)) writer.WriteLine("250-STARTTLS");
                            writer.WriteLine("250 AUTH LOGIN PLAIN");
                            break;
                        case "AUTH":
                            // Any account and password are taken: LOGIN asks for both, PLAIN brings them on the line.
                            if (line.ToUpperInvariant().StartsWith("AUTH LOGIN"))
                            {
                                writer.WriteLine("334 VXNlcm5hbWU6");
                                reader.ReadLine();
                                writer.WriteLine("334 UGFzc3dvcmQ6");
                                reader.ReadLine();
                            }
                            writer.WriteLine("235 Authentication successful");
                            break;
                        case "DATA":
                            writer.WriteLine("354 End data with <CR><LF>.<CR><LF>");
                            StringBuilder message = new StringBuilder();
                            while ((line = reader.ReadLine()) != null && line != ".")
                                message.Append(line.StartsWith("..") ? line.Substring(1) : line).Append("\r\n");
                            string file = Path.Combine(folder, Interlocked.Increment(ref count) + ".eml");
                            File.WriteAllText(file, message.ToString(), Encoding.ASCII);
                            Console.WriteLine("saved {0}", file);
                            writer.WriteLine("250 OK: queued as " + count);
                            break;
                        case "STAR":
                            // STARTTLS: the rest of the session runs over TLS with the given certificate.
                            if (certificate == null) { writer.WriteLine("454 TLS not available"); break; }
                            writer.WriteLine("220 Ready to start TLS");
                            SslStream tls = new SslStream(stream);
                            tls.AuthenticateAsServer(certificate);
                            reader = new StreamReader(tls, Encoding.ASCII);
                            writer = new StreamWriter(tls, Encoding.ASCII) { NewLine = "\r\n", AutoFlush = true };
                            break;
                        case "QUIT":
                            writer.WriteLine("221 Bye");
                            return;
                        default:
                            // HELO, MAIL FROM, RCPT TO, RSET, NOOP
                            writer.WriteLine("250 OK");
                            break;
                    }
                }
            }
        }
    }
}
