// Stand-in for SQL Server, so that RegJin's stored-procedure calls run on a machine without it.
// It speaks enough TDS 7.4 (Microsoft's [MS-TDS]) for System.Data.SqlClient: PRELOGIN without
// encryption, any LOGIN7, and RPC requests. Each RPC runs the PostgreSQL function of the same name
// (lower-cased) with the RPC's varchar parameter values in order, and answers the function's value
// as a one-column, one-row result (no row when it is null); a PostgreSQL error goes back as a TDS
// ERROR token, so that SqlClient throws.
// Usage: SqlServerStandIn <loopback port> <Npgsql connection string>
using System.Net;
using System.Net.Sockets;
using System.Text;
using Npgsql;
using NpgsqlTypes;

var dataSource = NpgsqlDataSource.Create(args[1]);
var listener = new TcpListener(IPAddress.Loopback, int.Parse(args[0]));
listener.Start();
Console.WriteLine($"SQL Server stand-in listening on {listener.LocalEndpoint}");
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
            while (ReadMessage(stream) is var (type, payload))
            {
                var answer = type switch
                {
                    0x12 => PreLoginAnswer(),
                    0x10 => LoginAnswer(),
                    0x03 => RunProcedure(payload),
                    _ => ErrorAnswer($"message type 0x{type:X2} is not served: only stored-procedure calls are", "", 0xFD),
                };
                Send(stream, answer);
            }
        }
        catch (IOException)
        {
        }
    }
}

// A message is one or more packets: 8-byte header (type, status, big-endian length, SPID, packet id,
// window), ended by the packet whose status has the end-of-message bit.
static (byte, byte[])? ReadMessage(Stream stream)
{
    var payload = new MemoryStream();
    var header = new byte[8];
    while (true)
    {
        if (stream.ReadAtLeast(header, 8, throwOnEndOfStream: false) < 8)
            return null;
        var body = new byte[(header[2] << 8 | header[3]) - 8];
        stream.ReadExactly(body);
        payload.Write(body);
        if ((header[1] & 0x01) != 0)
            return (header[0], payload.ToArray());
    }
}

static void Send(Stream stream, byte[] message)
{
    const int PacketSize = 4096;
    byte packetId = 1;
    var offset = 0;
    do
    {
        var size = Math.Min(PacketSize - 8, message.Length - offset);
        var status = (byte)(offset + size == message.Length ? 0x01 : 0x00);
        stream.Write([0x04, status, (byte)((size + 8) >> 8), (byte)(size + 8), 0, 0, packetId++, 0]);
        stream.Write(message, offset, size);
        offset += size;
    }
    while (offset < message.Length);
}

// Options VERSION and ENCRYPTION (0x02: not supported), each as token, big-endian offset and length.
static byte[] PreLoginAnswer() =>
    [0x00, 0, 11, 0, 6, 0x01, 0, 17, 0, 1, 0xFF, 15, 0, 0x07, 0xD0, 0, 0, 0x02];

static byte[] LoginAnswer()
{
    var (buffer, w) = Tokens();
    var name = Encoding.Unicode.GetBytes("SQL Server stand-in");
    w.Write((byte)0xAD); // LOGINACK
    w.Write((ushort)(1 + 4 + 1 + name.Length + 4));
    w.Write((byte)1); // SQL_TSQL
    w.Write([0x74, 0x00, 0x00, 0x04]); // TDS 7.4
    w.Write((byte)(name.Length / 2));
    w.Write(name);
    w.Write([15, 0, 0, 0]);
    w.Write((byte)0xE3); // ENVCHANGE: the collation that SqlClient encodes varchar parameters with
    w.Write((ushort)(1 + 1 + Collation.Length + 1));
    w.Write((byte)7);
    w.Write((byte)Collation.Length);
    w.Write(Collation);
    w.Write((byte)0);
    Done(w, 0xFD, 0x0000, 0);
    return buffer.ToArray();
}

// RPC request: ALL_HEADERS, procedure name (US_VARCHAR), option flags, then each parameter as
// name (B_VARCHAR), status flags, TYPE_INFO and value.
byte[] RunProcedure(byte[] payload)
{
    var procedure = "";
    try
    {
        var pos = BitConverter.ToInt32(payload, 0);
        int nameLength = BitConverter.ToUInt16(payload, pos);
        if (nameLength == 0xFFFF)
            throw new NotSupportedException("procedures called by id are not served");
        procedure = Encoding.Unicode.GetString(payload, pos + 2, nameLength * 2);
        pos += 2 + nameLength * 2 + 2;
        var values = new List<object>();
        while (pos < payload.Length)
        {
            pos += 1 + payload[pos] * 2 + 1;
            if (payload[pos] != 0xA7)
                throw new NotSupportedException($"parameter type 0x{payload[pos]:X2} is not served: only varchar is");
            int maxLength = BitConverter.ToUInt16(payload, pos + 1);
            pos += 1 + 2 + 5;
            values.Add((object?)(maxLength == 0xFFFF ? ReadPlp(payload, ref pos) : ReadShortValue(payload, ref pos)) ?? DBNull.Value);
        }
        using var command = dataSource.CreateCommand(
            $"SELECT \"{procedure.ToLowerInvariant().Replace("\"", "\"\"")}\"({string.Join(", ", values.Select((_, i) => "$" + (i + 1)))})");
        foreach (var value in values)
            command.Parameters.Add(new NpgsqlParameter { NpgsqlDbType = NpgsqlDbType.Text, Value = value });
        var result = command.ExecuteScalar();
        return ResultAnswer(result is null or DBNull ? null : Convert.ToString(result, System.Globalization.CultureInfo.InvariantCulture));
    }
    catch (Exception ex) when (ex is PostgresException or NotSupportedException)
    {
        return ErrorAnswer(ex is PostgresException pg ? pg.MessageText : ex.Message, procedure, 0xFE);
    }
}

static string? ReadShortValue(byte[] payload, ref int pos)
{
    int length = BitConverter.ToUInt16(payload, pos);
    pos += 2;
    if (length == 0xFFFF)
        return null;
    pos += length;
    return Encoding.Latin1.GetString(payload, pos - length, length);
}

// PLP: 8-byte total length (all ones for null), then chunks of 4-byte length and data, ended by 0.
static string? ReadPlp(byte[] payload, ref int pos)
{
    var total = BitConverter.ToUInt64(payload, pos);
    pos += 8;
    if (total == ulong.MaxValue)
        return null;
    var data = new MemoryStream();
    for (int chunk; (chunk = BitConverter.ToInt32(payload, pos)) != 0; pos += chunk)
    {
        pos += 4;
        data.Write(payload, pos, chunk);
    }
    pos += 4;
    return Encoding.Latin1.GetString(data.ToArray());
}

// COLMETADATA for one unnamed nvarchar(max) column, the ROW when there is a value, then DONEPROC.
static byte[] ResultAnswer(string? value)
{
    var (buffer, w) = Tokens();
    w.Write((byte)0x81);
    w.Write((ushort)1);
    w.Write(0u); // user type
    w.Write((ushort)0x0001); // nullable
    w.Write((byte)0xE7);
    w.Write((ushort)0xFFFF);
    w.Write(Collation);
    w.Write((byte)0);
    if (value != null)
    {
        var bytes = Encoding.Unicode.GetBytes(value);
        w.Write((byte)0xD1);
        w.Write((ulong)bytes.Length);
        if (bytes.Length > 0)
        {
            w.Write(bytes.Length);
            w.Write(bytes);
        }
        w.Write(0);
    }
    Done(w, 0xFE, 0x0010, value == null ? 0UL : 1UL);
    return buffer.ToArray();
}

static byte[] ErrorAnswer(string message, string procedure, byte doneToken)
{
    var (buffer, w) = Tokens();
    var text = Encoding.Unicode.GetBytes(message);
    var proc = Encoding.Unicode.GetBytes(procedure);
    w.Write((byte)0xAA);
    w.Write((ushort)(4 + 1 + 1 + 2 + text.Length + 1 + 1 + proc.Length + 4));
    w.Write(50000); // number
    w.Write((byte)1); // state
    w.Write((byte)16); // class: an error the caller can correct
    w.Write((ushort)(text.Length / 2));
    w.Write(text);
    w.Write((byte)0); // server name
    w.Write((byte)(proc.Length / 2));
    w.Write(proc);
    w.Write(0); // line number
    Done(w, doneToken, 0x0002, 0);
    return buffer.ToArray();
}

static (MemoryStream, BinaryWriter) Tokens()
{
    var buffer = new MemoryStream();
    return (buffer, new BinaryWriter(buffer));
}

static void Done(BinaryWriter w, byte token, ushort status, ulong rows)
{
    w.Write(token);
    w.Write(status);
    w.Write((ushort)0);
    w.Write(rows);
}

// Latin1_General (code page 1252), case-insensitive
static partial class Program
{
    static readonly byte[] Collation = [0x09, 0x04, 0xD0, 0x00, 0x34];
}
