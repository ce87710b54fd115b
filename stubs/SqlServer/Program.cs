// Stand-in for Microsoft SQL Server and its SQL Browser: listens on 127.0.0.1 for TDS clients and
// answers the named-instance look-up on UDP 1434, handing the work to the engine (SQLite files).
using System.Net;
using System.Net.Sockets;
using System.Text;

namespace SqlServerStandIn;

public static class Server
{
    public static string Name = Environment.MachineName;
    public static Engine Engine;

    public static int Main(string[] args)
    {
        int port = 1433;
        string instance = "CYRIVIK2";
        string data = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "SqlServerStandIn");
        string saPassword = Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD") ?? "";
        bool browser = true;
        for (int i = 0; i < args.Length; i++)
        {
            switch (args[i])
            {
                case "--port": port = int.Parse(args[++i]); break;
                case "--instance": instance = args[++i]; break;
                case "--data": data = args[++i]; break;
                case "--sa-password": saPassword = args[++i]; break;
                case "--no-browser": browser = false; break;
                default: Console.Error.WriteLine("usage: SqlServerStandIn [--port 1433] [--instance NAME] [--data DIR] [--sa-password PW] [--no-browser]"); return 2;
            }
        }
        Engine = new Engine(data, saPassword, instance);
        // 127.0.0.1, and any other loopback address the machine's name resolves to (127.0.1.1 on Debian).
        var addresses = new List<IPAddress> { IPAddress.Loopback };
        try { addresses.AddRange(Dns.GetHostAddresses(Environment.MachineName).Where(a => a.AddressFamily == AddressFamily.InterNetwork && IPAddress.IsLoopback(a) && !a.Equals(IPAddress.Loopback))); }
        catch (SocketException) { }
        var listeners = addresses.Select(a => { var l = new TcpListener(a, port); l.Start(); return l; }).ToList();
        Console.WriteLine($"SQL Server stand-in on {string.Join(", ", addresses)} port {port}, instance {instance}, data in {data}");
        foreach (var l in listeners.Skip(1)) new Thread(() => Accept(l)) { IsBackground = true }.Start();
        if (browser) foreach (var a in addresses) new Thread(() => Browser(a, instance, port)) { IsBackground = true }.Start();
        Accept(listeners[0]);
        return 0;
    }

    static void Accept(TcpListener listener)
    {
        while (true)
        {
            var socket = listener.AcceptSocket();
            socket.NoDelay = true;
            var conn = new TdsConnection(socket);
            new Thread(conn.Run) { IsBackground = true }.Start();
        }
    }

    // SQL Browser (SSRP): CLNT_UCAST_INST (0x04 + instance name) and CLNT_UCAST_EX / BCAST_EX (0x03 / 0x02).
    static void Browser(IPAddress address, string instance, int port)
    {
        UdpClient udp;
        try { udp = new UdpClient(new IPEndPoint(address, 1434)); }
        catch (SocketException ex) { Console.Error.WriteLine("SQL Browser look-up not answered: " + ex.Message); return; }
        // Every answer reports version 12.0.2000.8 and IsClustered No for the one instance,
        // whatever runs behind it, where SQL Server Browser reports each installed instance's own
        // details.
        string Entry() => $"ServerName;{Name};InstanceName;{instance};IsClustered;No;Version;12.0.2000.8;tcp;{port};;";
        while (true)
        {
            var from = new IPEndPoint(IPAddress.Any, 0);
            byte[] req;
            try { req = udp.Receive(ref from); } catch (SocketException) { continue; }
            if (req.Length == 0) continue;
            if (req[0] == 0x04)
            {
                string asked = Encoding.ASCII.GetString(req, 1, req.Length - 1).TrimEnd('\0');
                if (!asked.Equals(instance, StringComparison.OrdinalIgnoreCase)) continue;
            }
            else if (req[0] != 0x02 && req[0] != 0x03) continue;
            var body = Encoding.ASCII.GetBytes(Entry());
            var resp = new byte[3 + body.Length];
            resp[0] = 0x05; resp[1] = (byte)body.Length; resp[2] = (byte)(body.Length >> 8);
            Buffer.BlockCopy(body, 0, resp, 3, body.Length);
            udp.Send(resp, resp.Length, from);
        }
    }
}
