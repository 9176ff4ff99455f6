// SQL Server stand-in: a TDS server over MariaDB for the program's SqlClient and ADODB calls.
using System.Net;
using System.Net.Sockets;

int port = 1433;
var scripts = new List<string>();
string mariaDb = Environment.GetEnvironmentVariable("SQLSERVER_MARIADB") ?? "Server=/run/mysqld/mysqld.sock;Protocol=Unix;User=root";
for (int i = 0; i + 1 < args.Length; i += 2)
{
    switch (args[i])
    {
        case "--port": port = int.Parse(args[i + 1]); break;
        case "--script": scripts.Add(args[i + 1]); break;
        case "--mariadb": mariaDb = args[i + 1]; break;
        default: Console.Error.WriteLine("usage: SqlServer [--port 1433] [--script file.sql]... [--mariadb connection-string]"); return 2;
    }
}
Session.MariaDb = mariaDb + ";AllowUserVariables=true;Pooling=false;GuidFormat=None;ConvertZeroDateTime=true;DefaultCommandTimeout=0;CharacterSet=utf8mb4";

var setup = Session.ForScripts();
if (!setup.Query1("SELECT @@lower_case_table_names").Equals("1"))
    Console.Error.WriteLine("warning: MariaDB runs without lower_case_table_names=1, so table names are case-sensitive (SQL Server's are not)");
foreach (var script in scripts)
{
    if (!setup.Script(script))
    {
        Console.Error.WriteLine($"{script}: {setup.LastError}");
        return 1;
    }
}

// Listens on the loopback addresses only, so clients on other machines cannot connect, unlike SQL
// Server, which can listen on any configured address.
var listeners = new List<TcpListener> { new(IPAddress.Loopback, port) };
if (Socket.OSSupportsIPv6) listeners.Add(new TcpListener(IPAddress.IPv6Loopback, port));
foreach (var l in listeners.ToArray())
{
    try { l.Start(); }
    catch (SocketException) when (l.LocalEndpoint.AddressFamily == AddressFamily.InterNetworkV6) { listeners.Remove(l); }
}
Console.WriteLine($"SQL Server stand-in listening on port {port}");
await Task.WhenAll(listeners.Select(async l =>
{
    while (true)
    {
        var client = await l.AcceptTcpClientAsync();
        client.NoDelay = true;
        new Thread(() => new Session(client.GetStream()).Serve()) { IsBackground = true }.Start();
    }
}));
return 0;
