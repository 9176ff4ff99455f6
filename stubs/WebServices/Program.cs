// The carrier's web services stand-in: a loopback HTTP server answering the three URLs the program's appSettings name.
// Usage: dotnet run -- [--port 8089] [--data DIR]
//   POST /trackingnos  (MANAGE_TRK_URL) wsid, pass, pkgs -> "start1<TAB>end1<TAB>start2"
//   POST /upload       (UPLOAD_URL)     ?wsid=&pass=, multipart SendData.zip -> page with hdnResult/hdnMessage
//   GET  /trkapi       (TRKAPI_URL)     userid, passwd, trackingid, lang, display=xml -> tracking history XML
using System.Net;
using System.Text;
using System.Web;
using System.Xml.Linq;

Encoding.RegisterProvider(CodePagesEncodingProvider.Instance);
int port = 8089;
string dataDir = "data";
for (int i = 0; i + 1 < args.Length; i += 2)
{
    if (args[i] == "--port") port = int.Parse(args[i + 1]);
    else if (args[i] == "--data") dataDir = args[i + 1];
}
Directory.CreateDirectory(dataDir);
var ranges = new TrackingNumbers(Path.Combine(dataDir, "trackingnos.tsv"));
var uploads = new Uploads(Path.Combine(dataDir, "uploads"));

var listener = new HttpListener();
listener.Prefixes.Add($"http://localhost:{port}/");
listener.Start();
Console.WriteLine($"web services stand-in on http://localhost:{port}/ (data in {Path.GetFullPath(dataDir)})");

while (true)
{
    var ctx = listener.GetContext();
    int status = 200;
    string type = "text/plain", body;
    try
    {
        var req = ctx.Request;
        using var ms = new MemoryStream();
        req.InputStream.CopyTo(ms);
        byte[] content = ms.ToArray();
        switch (req.HttpMethod + " " + req.Url.AbsolutePath)
        {
            case "POST /trackingnos":
                var form = HttpUtility.ParseQueryString(Encoding.UTF8.GetString(content));
                if (string.IsNullOrEmpty(form["wsid"]) || !int.TryParse(form["pkgs"], out int pkgs) || pkgs < 0)
                    (status, body) = (400, "wsid and pkgs (a count of packages) are required");
                else
                    body = ranges.Take(form["wsid"], pkgs);
                break;
            case "POST /upload":
                var (result, message) = uploads.Receive(req.QueryString["wsid"], req.ContentType, content);
                type = "text/html; charset=utf-8";
                body = "<html><body><form>\r\n"
                    + $"<input type=\"hidden\" name=\"ctl00$cphContent$hdnResult\" id=\"ctl00_cphContent_hdnResult\" value=\"{result}\" />\r\n"
                    + $"<input type=\"hidden\" name=\"ctl00$cphContent$hdnMessage\" id=\"ctl00_cphContent_hdnMessage\" value=\"{WebUtility.HtmlEncode(message)}\" />\r\n"
                    + "</form></body></html>\r\n";
                break;
            case "GET /trkapi":
                var q = req.QueryString;
                if (q["display"] != "xml")
                    (status, body) = (400, "only display=xml is served");
                else
                    (type, body) = ("text/xml; charset=utf-8", TrackingXml(q["userid"], q["passwd"], q["trackingid"] ?? "", q["lang"]));
                break;
            default:
                (status, body) = (404, "no such service");
                break;
        }
    }
    catch (Exception ex)
    {
        (status, type, body) = (500, "text/plain", ex.Message);
    }
    Console.WriteLine($"{DateTime.Now:HH:mm:ss} {ctx.Request.HttpMethod} {ctx.Request.Url.AbsolutePath} -> {status}");
    byte[] bytes = Encoding.UTF8.GetBytes(body);
    ctx.Response.StatusCode = status;
    ctx.Response.ContentType = type;
    ctx.Response.ContentLength64 = bytes.Length;
    ctx.Response.OutputStream.Write(bytes);
    ctx.Response.Close();
}

// The history of an uploaded package: one "Shipped" event (service 006001, status A1) at the time its order file
// arrived, at the sender's branch. Unknown numbers and missing credentials give one event whose status starts with ERR.
string TrackingXml(string user, string pass, string trackingId, string lang)
{
    bool ja = lang == "ja";
    var root = new XElement("tracking", new XAttribute("trackingid", trackingId));
    var found = uploads.Find(trackingId);
    if (string.IsNullOrEmpty(user) || string.IsNullOrEmpty(pass))
        root.Add(Event("", "ERR02", ja ? "認証エラー" : "Authentication failed", "", "", ""));
    else if (found == null)
        root.Add(Event("", "ERR01", ja ? "お問い合わせ番号が見つかりません" : "Tracking number not found", "", "", ""));
    else
        root.Add(Event("006001", "A1", ja ? "出荷" : "Shipped", found.Value.When.ToString("yyyyMMdd"), found.Value.When.ToString("HHmm"), found.Value.Office));
    return new XDeclaration("1.0", "utf-8", null) + "\n" + root;
}

static XElement Event(string service, string status, string name, string date, string time, string office) =>
    new("event", new XElement("service", service), new XElement("status", status), new XElement("statusname", name),
        new XElement("date", date), new XElement("time", time), new XElement("office", office));
