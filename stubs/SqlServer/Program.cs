// A stand-in for SQL Server for this program's tests and tries: it listens on 127.0.0.1, speaks the part of TDS 7.4
// that Mono's System.Data.SqlClient uses, and hands the SQL, turned from T-SQL into SQLite's dialect, to a SQLite file.
//   SqlServer <port> <dbfile> [<schema.sql>]   (a new dbfile is created and given the schema; port 0 picks a free one)
using System.Net;
using System.Net.Sockets;
using System.Text;

static class Program
{
    static int Main(string[] args)
    {
        if (args.Length < 2) { Console.Error.WriteLine("usage: SqlServer <port> <dbfile> [<schema.sql>]"); return 2; }
        Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
        string file = Path.GetFullPath(args[1]);
        bool fresh = !File.Exists(file);
        using (var engine = new Engine(file))
        {
            engine.Execute("PRAGMA journal_mode = WAL");
            if (fresh && args.Length > 2)
            {
                int failed = engine.Script(File.ReadAllText(args[2]));
                if (failed > 0) Console.Error.WriteLine($"schema: {failed} statement(s) failed");
            }
        }
        var listener = new TcpListener(IPAddress.Loopback, int.Parse(args[0]));
        listener.Start();
        Console.WriteLine($"listening on 127.0.0.1:{((IPEndPoint)listener.LocalEndpoint).Port}");
        while (true)
        {
            var client = listener.AcceptTcpClient();
            new Thread(() => new Session(client, file).Run()) { IsBackground = true }.Start();
        }
    }
}

/// <summary>One client connection: reads TDS messages, answers each with one reply message.</summary>
sealed class Session(TcpClient client, string file)
{
    readonly NetworkStream net = client.GetStream();
    int packetSize = 4096;

    public void Run()
    {
        try
        {
            using var engine = new Engine(file);
            client.NoDelay = true;
            while (Read() is var (type, msg) && msg != null)
            {
                var w = new TdsWriter();
                switch (type)
                {
                    case 0x12: PreLogin(w); break;
                    case 0x10: Login(msg, w); break;
                    case 0x01:   // SQL batch: ALL_HEADERS, then the text in UCS-2
                        var r = new TdsReader(msg);
                        r.SkipAllHeaders();
                        engine.Batch(Encoding.Unicode.GetString(msg, r.Pos, msg.Length - r.Pos), w);
                        break;
                    case 0x03: Rpc(msg, engine, w); break;
                    default:
                        w.Error(40000, $"The SQL stand-in does not take TDS messages of type 0x{type:X2}.");
                        w.DoneToken(TdsWriter.Done, 0x02, 0, 0);
                        break;
                }
                Send(w.ToArray());
            }
        }
        catch (IOException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
        finally { client.Dispose(); }
    }

    /// <summary>One message: packets up to the one whose status has bit 0x01 (0x08, reset connection, needs nothing here).</summary>
    (int type, byte[] msg) Read()
    {
        var msg = new MemoryStream();
        var head = new byte[8];
        int type;
        do
        {
            if (!Fill(head)) return (0, null);
            type = head[0];
            var body = new byte[(head[2] << 8 | head[3]) - 8];
            if (!Fill(body)) return (0, null);
            msg.Write(body);
        } while ((head[1] & 0x01) == 0);
        return (type, msg.ToArray());
    }

    bool Fill(byte[] b)
    {
        for (int n = 0, k; n < b.Length; n += k)
            if ((k = net.Read(b, n, b.Length - n)) == 0) return false;
        return true;
    }

    void Send(byte[] data)
    {
        int off = 0, id = 1;
        do
        {
            int n = Math.Min(packetSize - 8, data.Length - off);
            bool last = off + n == data.Length;
            net.Write(new byte[] { 0x04, (byte)(last ? 1 : 0), (byte)((n + 8) >> 8), (byte)(n + 8), 0, 0x33, (byte)id++, 0 });
            net.Write(data, off, n);
            off += n;
        } while (off < data.Length);
    }

    /// <summary>VERSION, ENCRYPTION = not supported, INSTOPT, THREADID, MARS off.</summary>
    static void PreLogin(TdsWriter w)
    {
        var opts = new (int token, byte[] data)[]
        {
            (0x00, new byte[] { 11, 0, 0x0C, 0x38, 0, 0 }), (0x01, new byte[] { 0x02 }), (0x02, new byte[] { 0 }),
            (0x03, new byte[4]), (0x04, new byte[] { 0 }),
        };
        int off = opts.Length * 5 + 1;
        foreach (var (token, data) in opts) { w.U8(token); w.U8(off >> 8); w.U8(off); w.U8(0); w.U8(data.Length); off += data.Length; }
        w.U8(0xFF);
        foreach (var (_, data) in opts) w.Bytes(data);
    }

    /// <summary>LOGIN7 is taken as it comes (any user, any password): database, collation, packet size, LOGINACK, DONE.</summary>
    void Login(byte[] msg, TdsWriter w)
    {
        int size = BitConverter.ToInt32(msg, 8);
        string database = Encoding.Unicode.GetString(msg, BitConverter.ToUInt16(msg, 68), 2 * BitConverter.ToUInt16(msg, 70));
        w.EnvChange(1, database == "" ? "QBID" : database, "master");
        w.Token(0xE3, x => { x.U8(7); x.U8(5); x.Bytes(TdsWriter.Collation); x.U8(0); });   // collation: without it VarChar parameters fail
        packetSize = Math.Clamp(size, 512, 32767);
        w.EnvChange(4, packetSize.ToString(), "4096");
        w.Token(0xAD, x => { x.U8(1); x.Bytes(new byte[] { 0x74, 0, 0, 4 }); x.BVar("SqlServer stand-in"); x.Bytes(new byte[] { 11, 0, 0, 0 }); });
        w.DoneToken(TdsWriter.Done, 0, 0, 0);
    }

    /// <summary>RPC: ALL_HEADERS, then one or more calls (name or procedure id, option flags, parameters).</summary>
    static void Rpc(byte[] msg, Engine engine, TdsWriter w)
    {
        var r = new TdsReader(msg);
        r.SkipAllHeaders();
        while (r.More)
        {
            int len = r.U16();
            string name = len == 0xFFFF ? (r.U16() == 10 ? "sp_executesql" : "unsupported system procedure") : r.Chars(len);
            r.U16();
            var args = new List<(string, object)>();
            try
            {
                while (r.More && r.Peek is not (0x80 or 0xFF or 0xFE)) args.Add(Params.Read(r));
            }
            catch (SqlError e)
            {
                w.Error(e.Number, e.Message);
                w.DoneToken(TdsWriter.DoneProc, 0x02, 0, 0);
                return;
            }
            engine.Rpc(name, args, w);
            if (r.More) r.U8();   // batch separator
        }
    }
}
