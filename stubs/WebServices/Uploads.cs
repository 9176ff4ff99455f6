// The carrier's web services stand-in: takes the SendData.zip upload, checks its order and detail TSV files
// (Shift-JIS, every field in double quotes, columns as frmSendData writes them), keeps them and finds packages in them.
using System.IO.Compression;
using System.Text;

class Uploads
{
    const int OrderColumns = 32, OrderShipment = 0, OrderShipper = 3, OrderTracking = 28;
    const int DetailColumns = 8, DetailShipment = 0, DetailTracking = 1;
    const string OrderSuffix = "_Order_Yship.tsv", DetailSuffix = "_Detail_Yship.tsv", StampFormat = "yyyyMMdd-HHmmss-fff";
    readonly string root;

    public Uploads(string root)
    {
        this.root = root;
        Directory.CreateDirectory(root);
    }

    // Result "0" when the files are kept, "1" when the upload lacks what it must hold, "2" when a file's content is wrong.
    public (string Result, string Message) Receive(string wsid, string contentType, byte[] body)
    {
        if (string.IsNullOrEmpty(wsid)) return ("1", "No workstation ID was sent.");
        byte[] zip = FilePart(body, contentType);
        if (zip == null) return ("1", "No file was sent.");
        var files = new Dictionary<string, byte[]>();
        try
        {
            using var archive = new ZipArchive(new MemoryStream(zip));
            foreach (var entry in archive.Entries)
            {
                using var ms = new MemoryStream();
                using (var s = entry.Open()) s.CopyTo(ms);
                files[Path.GetFileName(entry.FullName.Replace('\\', '/'))] = ms.ToArray();
            }
        }
        catch (InvalidDataException)
        {
            return ("1", "The file is not a zip archive.");
        }
        var orders = files.Keys.Where(n => n.EndsWith(OrderSuffix)).ToList();
        if (orders.Count == 0) return ("1", "The archive holds no order file.");
        int packages = 0;
        foreach (var order in orders)
        {
            string detail = order[..^OrderSuffix.Length] + DetailSuffix;
            if (!files.ContainsKey(detail)) return ("1", detail + " is missing.");
            var errors = new List<string>();
            packages += Check(order, files[order], detail, files[detail], errors);
            if (errors.Count > 0) return ("2", errors[0]);
        }
        string dir = Path.Combine(root, DateTime.Now.ToString(StampFormat) + "_" + string.Concat(wsid.Select(c => char.IsAsciiLetterOrDigit(c) ? c : '-')));
        Directory.CreateDirectory(dir);
        foreach (var order in orders)
        {
            string detail = order[..^OrderSuffix.Length] + DetailSuffix;
            File.WriteAllBytes(Path.Combine(dir, order), files[order]);
            File.WriteAllBytes(Path.Combine(dir, detail), files[detail]);
        }
        return ("0", $"{packages} package(s) received.");
    }

    // Returns the number of order lines (packages); faults go to errors.
    static int Check(string orderName, byte[] order, string detailName, byte[] detail, List<string> errors)
    {
        var orderRows = ReadTsv(order, orderName, OrderColumns, errors);
        var detailRows = ReadTsv(detail, detailName, DetailColumns, errors);
        if (errors.Count > 0) return 0;
        if (orderRows.Count == 0) errors.Add(orderName + " holds no order.");
        var shipmentOf = new Dictionary<string, string>();
        for (int i = 0; i < orderRows.Count; i++)
        {
            var row = orderRows[i];
            if (row[OrderShipment] == "") errors.Add($"{orderName} line {i + 1}: the shipment number is empty.");
            if (!TrackingNumbers.IsValid(row[OrderTracking])) errors.Add($"{orderName} line {i + 1}: the tracking number is not valid.");
            shipmentOf[row[OrderTracking]] = row[OrderShipment];
        }
        var withItems = new HashSet<string>();
        for (int i = 0; i < detailRows.Count; i++)
        {
            var row = detailRows[i];
            if (!shipmentOf.TryGetValue(row[DetailTracking], out var shipment) || shipment != row[DetailShipment])
                errors.Add($"{detailName} line {i + 1}: the package is not in the order file.");
            withItems.Add(row[DetailShipment]);
        }
        for (int i = 0; i < orderRows.Count; i++)
            if (!withItems.Contains(orderRows[i][OrderShipment]))
                errors.Add($"{orderName} line {i + 1}: the shipment has no item in the detail file.");
        return orderRows.Count;
    }

    static List<string[]> ReadTsv(byte[] bytes, string name, int columns, List<string> errors)
    {
        var rows = new List<string[]>();
        var lines = Encoding.GetEncoding("shift_jis").GetString(bytes).Split('\n').Select(l => l.TrimEnd('\r')).ToList();
        if (lines[^1] == "") lines.RemoveAt(lines.Count - 1);
        for (int i = 0; i < lines.Count; i++)
        {
            var fields = lines[i].Split('\t');
            if (fields.Length != columns)
                errors.Add($"{name} line {i + 1}: {fields.Length} fields, {columns} expected.");
            else if (fields.Any(f => f.Length < 2 || f[0] != '"' || f[^1] != '"'))
                errors.Add($"{name} line {i + 1}: a field is not in double quotes.");
            else
                rows.Add(fields.Select(f => f[1..^1]).ToArray());
        }
        return rows;
    }

    // The latest upload holding the package: when it arrived and the sender's branch (the order file name's first
    // part), or its shipper code when the branch is empty.
    public (DateTime When, string Office)? Find(string trackingNo)
    {
        foreach (var dir in Directory.GetDirectories(root).OrderByDescending(d => d, StringComparer.Ordinal))
            foreach (var file in Directory.GetFiles(dir, "*" + OrderSuffix))
            {
                var row = ReadTsv(File.ReadAllBytes(file), file, OrderColumns, new List<string>()).FirstOrDefault(r => r[OrderTracking] == trackingNo);
                if (row == null) continue;
                string branch = Path.GetFileName(file).Split('_')[0];
                var when = DateTime.ParseExact(Path.GetFileName(dir)[..StampFormat.Length], StampFormat, null);
                return (when, branch != "" ? branch : row[OrderShipper]);
            }
        return null;
    }

    // The first part of a multipart/form-data body that carries a file name.
    static byte[] FilePart(byte[] body, string contentType)
    {
        int b = contentType?.IndexOf("boundary=") ?? -1;
        if (b < 0) return null;
        byte[] delimiter = Encoding.ASCII.GetBytes("\r\n--" + contentType[(b + 9)..].Trim('"'));
        byte[] data = [13, 10, .. body];
        int pos = data.AsSpan().IndexOf(delimiter);
        while (pos >= 0)
        {
            int headStart = pos + delimiter.Length;
            int headEnd = IndexOf(data, "\r\n\r\n"u8.ToArray(), headStart);
            if (headEnd < 0) return null;
            int next = IndexOf(data, delimiter, headEnd + 4);
            if (next < 0) return null;
            if (Encoding.UTF8.GetString(data, headStart, headEnd - headStart).Contains("filename="))
                return data[(headEnd + 4)..next];
            pos = next;
        }
        return null;
    }

    static int IndexOf(byte[] data, byte[] pattern, int start)
    {
        int i = data.AsSpan(start).IndexOf(pattern);
        return i < 0 ? -1 : i + start;
    }
}
