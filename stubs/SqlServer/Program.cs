// Stands in for SQL Server: a TDS server on 127.0.0.1 that runs each statement it gets on SQLite,
// one SQLite file per catalog in a data folder. Runs until killed.
//   SqlServerStandIn [--port N] [--data DIR]   (or SQLSTANDIN_PORT / SQLSTANDIN_DATA; port 1433, folder ./data)
using System.Net;
using System.Net.Sockets;
using SqlServerStandIn;

int port = int.Parse(Environment.GetEnvironmentVariable("SQLSTANDIN_PORT") ?? "1433");
string data = Environment.GetEnvironmentVariable("SQLSTANDIN_DATA") ?? "data";
for (int i = 0; i + 1 < args.Length; i += 2)
{
    if (args[i] == "--port") port = int.Parse(args[i + 1]);
    else if (args[i] == "--data") data = args[i + 1];
    else { Console.Error.WriteLine("usage: SqlServerStandIn [--port N] [--data DIR]"); return 2; }
}

Catalogs.Folder = Path.GetFullPath(data);
Directory.CreateDirectory(Catalogs.Folder);
var listener = new TcpListener(IPAddress.Loopback, port);
listener.Start();
Console.WriteLine($"listening on 127.0.0.1:{port}");
while (true)
{
    var client = listener.AcceptTcpClient();
    new Thread(() => new Session(client).Run()) { IsBackground = true }.Start();
}
