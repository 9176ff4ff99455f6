// The carrier's web services stand-in: hands out tracking-number ranges per workstation and remembers them in a state file.
// Base numbers have 11 digits; the program appends the check digit (number mod 7, basRennoNo.gGetTrackNo), giving 12.
// Each workstation draws from its own block of BlockSize numbers. When its block has fewer left than asked for, the
// answer's first range is what is left (possibly empty: start1 > end1) and start2 opens a new block for the rest.
class TrackingNumbers
{
    const long FirstBase = 10000000000;
    const long BlockSize = 1000;
    readonly string file;
    long nextBlock = FirstBase;
    readonly Dictionary<string, (long Next, long End)> blocks = new();

    public TrackingNumbers(string file)
    {
        this.file = file;
        if (!File.Exists(file)) return;
        // State file lines: "*<TAB>next block" and "wsid<TAB>next number<TAB>block end".
        foreach (var f in File.ReadAllLines(file).Select(l => l.Split('\t')))
        {
            if (f[0] == "*") nextBlock = long.Parse(f[1]);
            else blocks[f[0]] = (long.Parse(f[1]), long.Parse(f[2]));
        }
    }

    public string Take(string wsid, int pkgs)
    {
        if (!blocks.TryGetValue(wsid, out var cur)) cur = NewBlock(BlockSize);
        long start1 = cur.Next, end1 = Math.Min(cur.End, cur.Next + pkgs - 1), start2;
        long rest = pkgs - (end1 - start1 + 1);
        if (rest > 0)
        {
            var block = NewBlock(Math.Max(BlockSize, rest));
            start2 = block.Next;
            cur = (block.Next + rest, block.End);
        }
        else
        {
            cur = (end1 + 1, cur.End);
            start2 = cur.Next;
        }
        blocks[wsid] = cur;
        Save();
        return $"{start1}\t{end1}\t{start2}";
    }

    (long Next, long End) NewBlock(long size)
    {
        var block = (nextBlock, nextBlock + size - 1);
        nextBlock += size;
        return block;
    }

    void Save()
    {
        var lines = new List<string> { $"*\t{nextBlock}" };
        lines.AddRange(blocks.Select(b => $"{b.Key}\t{b.Value.Next}\t{b.Value.End}"));
        File.WriteAllLines(file + ".tmp", lines);
        File.Move(file + ".tmp", file, true);
    }

    // A tracking number is its base number followed by the base mod 7.
    public static bool IsValid(string number) =>
        number.Length > 1 && number.All(char.IsAsciiDigit) && decimal.Parse(number[..^1]) % 7 == number[^1] - '0';
}
