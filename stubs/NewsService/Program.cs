// Stand-in for the maker's news SOAP web service (ResourceQBID.asmx, namespace
// http://tempuri.org/DorneVexWebInfo/ResourceQBID, document/literal wrapped), which QBIDDAL's proxy
// WSInfo.ResourceQBID calls at URLs hard-coded in ResourceNews. That service can't be had. The program
// reaches this stand-in as an HTTP proxy (http_proxy=http://127.0.0.1:PORT), so the URLs stay as they are
// and requests arrive as "POST http://host/ResourceQBID.asmx" with a SOAPAction header; the host is ignored.
//   GetNews(News_ID)        -> DataSet (schema + diffgram), table DorneVexNews_QBID, the items of news.xml
//                              with News_ID greater than the one asked
//   anything else           -> HTTP 500 SOAP fault
// Usage: NewsService PORT [news.xml]
using System.Data;
using System.Net;
using System.Net.Sockets;
using System.Text;
using System.Xml;
using System.Xml.Linq;

const string Ns = "http://tempuri.org/DorneVexWebInfo/ResourceQBID";
if (args.Length < 1 || !int.TryParse(args[0], out int port)) { Console.Error.WriteLine("usage: NewsService PORT [news.xml]"); return 2; }
string newsFile = args.Length > 1 ? args[1] : Path.Combine(AppContext.BaseDirectory, "news.xml");
XDocument.Load(newsFile); // fail at start, not at the first call, if the data file is missing or broken

var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"NewsService listening on 127.0.0.1:{port}");
while (true)
{
    var client = await listener.AcceptTcpClientAsync();
    _ = Task.Run(() => Serve(client));
}

void Serve(TcpClient client)
{
    using (client)
    using (var stream = client.GetStream())
    {
        try
        {
            while (true) // keep-alive: one request after another on the same connection
            {
                string requestLine = ReadLine(stream);
                if (string.IsNullOrEmpty(requestLine)) return;
                var headers = new Dictionary<string, string>(StringComparer.OrdinalIgnoreCase);
                for (string h; !string.IsNullOrEmpty(h = ReadLine(stream));)
                {
                    int c = h.IndexOf(':');
                    if (c > 0) headers[h[..c].Trim()] = h[(c + 1)..].Trim();
                }
                if (headers.TryGetValue("Expect", out var ex) && ex.Contains("100-continue", StringComparison.OrdinalIgnoreCase))
                    stream.Write("HTTP/1.1 100 Continue\r\n\r\n"u8);
                byte[] body = ReadBody(stream, headers);
                string action = headers.TryGetValue("SOAPAction", out var a) ? a.Trim('"', ' ') : "";
                Console.WriteLine($"{requestLine} SOAPAction: {action}");

                int status = 200; string xml;
                try { xml = requestLine.StartsWith("POST ") ? Answer(action, body) : throw new SoapFault("soap:Client", "Only SOAP POST requests are served."); }
                catch (Exception e)
                {
                    status = 500;
                    xml = Envelope(w =>
                    {
                        w.WriteStartElement("soap", "Fault", "http://schemas.xmlsoap.org/soap/envelope/");
                        w.WriteElementString("faultcode", e is SoapFault f ? f.Code : "soap:Server");
                        w.WriteElementString("faultstring", e.Message);
                        w.WriteElementString("detail", "");
                        w.WriteEndElement();
                    });
                }
                byte[] payload = Encoding.UTF8.GetBytes(xml);
                // Only an explicit close header ends the connection here; an HTTP/1.0 request,
                // which HTTP closes by default, is kept open for a next request as well.
                bool close = headers.TryGetValue("Connection", out var conn) && conn.Equals("close", StringComparison.OrdinalIgnoreCase)
                             || headers.TryGetValue("Proxy-Connection", out var pc) && pc.Equals("close", StringComparison.OrdinalIgnoreCase);
                string head = $"HTTP/1.1 {status} {(status == 200 ? "OK" : "Internal Server Error")}\r\n" +
                              "Content-Type: text/xml; charset=utf-8\r\n" +
                              $"Content-Length: {payload.Length}\r\n" +
                              (close ? "Connection: close\r\n" : "") + "\r\n";
                stream.Write(Encoding.ASCII.GetBytes(head));
                stream.Write(payload);
                stream.Flush();
                if (close) return;
            }
        }
        catch (IOException) { }
        catch (Exception e) { Console.Error.WriteLine(e); }
    }
}

string Answer(string action, byte[] body)
{
    var req = XDocument.Load(new MemoryStream(body));
    string Arg(string name) => req.Descendants(XName.Get(name, Ns)).FirstOrDefault()?.Value;
    switch (action)
    {
        case Ns + "/GetNews":
            int after = int.TryParse(Arg("News_ID"), out int id) ? id : throw new SoapFault("soap:Client", "News_ID is missing or not an integer.");
            DataSet ds = LoadNews(after);
            return Response("GetNews", w =>
            {
                // What a .NET DataSet return value looks like on the wire: its schema, then its diffgram.
                ds.WriteXmlSchema(w);
                ds.WriteXml(w, XmlWriteMode.DiffGram);
            });
        default: throw new SoapFault("soap:Client", $"Server did not recognize the value of HTTP Header SOAPAction: {action}.");
    }
}

DataSet LoadNews(int after)
{
    var ds = new DataSet("NewDataSet");
    var t = ds.Tables.Add("DorneVexNews_QBID");
    t.Columns.Add("News_ID", typeof(int));
    t.Columns.Add("News_Date", typeof(DateTime)).DateTimeMode = DataSetDateTime.Unspecified;
    t.Columns.Add("News_Description", typeof(string));
    t.Columns.Add("News_LinkUrl", typeof(string));
    t.Columns.Add("News_LinkType", typeof(string));
    foreach (var e in XDocument.Load(newsFile).Root.Elements("item"))
    {
        int id = (int)e.Attribute("id");
        if (id > after)
            t.Rows.Add(id, DateTime.Parse((string)e.Attribute("date"), System.Globalization.CultureInfo.InvariantCulture),
                       e.Value.Trim(), (string)e.Attribute("url") ?? "", (string)e.Attribute("type") ?? "");
    }
    ds.AcceptChanges(); // rows go out as unchanged, as a filled DataSet would
    return ds;
}

string Response(string op, Action<XmlWriter> result) => Envelope(w =>
{
    w.WriteStartElement(op + "Response", Ns);
    w.WriteStartElement(op + "Result", Ns);
    result(w);
    w.WriteEndElement();
    w.WriteEndElement();
});

string Envelope(Action<XmlWriter> content)
{
    var sb = new StringBuilder();
    using (var w = XmlWriter.Create(sb, new XmlWriterSettings { Encoding = Encoding.UTF8 }))
    {
        w.WriteStartDocument();
        w.WriteStartElement("soap", "Envelope", "http://schemas.xmlsoap.org/soap/envelope/");
        w.WriteAttributeString("xmlns", "xsi", null, "http://www.w3.org/2001/XMLSchema-instance");
        w.WriteAttributeString("xmlns", "xsd", null, "http://www.w3.org/2001/XMLSchema");
        w.WriteStartElement("soap", "Body", "http://schemas.xmlsoap.org/soap/envelope/");
        content(w);
        w.WriteEndElement();
        w.WriteEndElement();
        w.WriteEndDocument();
    }
    return sb.ToString().Replace("encoding=\"utf-16\"", "encoding=\"utf-8\"");
}

static string ReadLine(NetworkStream s)
{
    var buf = new List<byte>();
    for (int b; (b = s.ReadByte()) >= 0;)
    {
        if (b == '\n') break;
        if (b != '\r') buf.Add((byte)b);
    }
    return Encoding.ASCII.GetString(buf.ToArray());
}

static byte[] ReadBody(NetworkStream s, Dictionary<string, string> headers)
{
    var body = new MemoryStream();
    if (headers.TryGetValue("Transfer-Encoding", out var te) && te.Contains("chunked", StringComparison.OrdinalIgnoreCase))
    {
        for (int n; (n = Convert.ToInt32(ReadLine(s).Split(';')[0].Trim(), 16)) > 0; ReadLine(s))
            Copy(s, body, n);
        while (!string.IsNullOrEmpty(ReadLine(s))) { } // trailers
    }
    else if (headers.TryGetValue("Content-Length", out var cl))
        Copy(s, body, int.Parse(cl));
    return body.ToArray();
}

static void Copy(NetworkStream s, Stream to, int n)
{
    var buf = new byte[n];
    s.ReadExactly(buf);
    to.Write(buf);
}

class SoapFault(string code, string message) : Exception(message)
{
    public string Code { get; } = code;
}
