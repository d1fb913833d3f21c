using System;
using System.Collections.Generic;
using System.IO;
using System.IO.Compression;
using System.Linq;
using System.Net;
using System.Net.Sockets;
using System.Reflection;
using System.Text;
using System.Threading;
using System.Windows.Forms;
using VikingUpdate;
using Xunit;

// Runs the updater as the program starts it (MyApplication.Main with its arguments, in the update folder
// of an install), against a small HTTP server on this machine. Message boxes are closed and kept.
public class UpdaterTests : IDisposable
{
    readonly string install = Path.Combine(Path.GetTempPath(), "viking" + Guid.NewGuid().ToString("N"));
    readonly string update;
    readonly TcpListener server = new TcpListener(IPAddress.Loopback, 0);
    readonly Dictionary<string, byte[]> files = new Dictionary<string, byte[]>();
    int requests;
    int cut;

    public UpdaterTests()
    {
        update = Path.Combine(install, "update");
        Directory.CreateDirectory(update);
        server.Start();
        new Thread(Serve) { IsBackground = true }.Start();
        Form1.WEB_LINK_UPDATE_ROOT = "http://127.0.0.1:" + ((IPEndPoint)server.LocalEndpoint).Port + "/viking/";
    }

    public void Dispose()
    {
        server.Stop();
        Directory.Delete(install, true);
    }

    void Serve()
    {
        try
        {
            while (true)
                using (var client = server.AcceptTcpClient())
                {
                    var stream = client.GetStream();
                    var request = new StreamReader(stream).ReadLine();
                    Interlocked.Increment(ref requests);
                    byte[] body;
                    files.TryGetValue(request.Split(' ')[1], out body);
                    string head = body == null ? "HTTP/1.1 404 Not Found\r\nContent-Length: 0\r\n"
                        : "HTTP/1.1 200 OK\r\nContent-Type: application/zip\r\nContent-Length: " + body.Length + "\r\n";
                    byte[] h = Encoding.ASCII.GetBytes(head + "Connection: close\r\n\r\n");
                    stream.Write(h, 0, h.Length);
                    if (body != null) stream.Write(body, 0, body.Length - cut);
                }
        }
        catch (Exception) { }
    }

    static byte[] Zip(Dictionary<string, string> content)
    {
        var ms = new MemoryStream();
        using (var zip = new ZipArchive(ms, ZipArchiveMode.Create, true))
            foreach (var f in content)
                using (var w = new StreamWriter(zip.CreateEntry(f.Key).Open()))
                    w.Write(f.Value);
        return ms.ToArray();
    }

    // Starts the updater with args; when it has two, clicks Start Update once the window is up.
    (List<string> boxes, string log) Run(params string[] args)
    {
        var boxes = new List<string>();
        string log = "";
        var t = new Thread(() =>
        {
            var timer = new System.Windows.Forms.Timer { Interval = 100 };
            bool clicked = false, closing = false;
            timer.Tick += (s, e) =>
            {
                var mine = Application.OpenForms.Cast<Form>().Where(f => f.IsHandleCreated && !f.InvokeRequired && f.Visible).ToList();
                var form = mine.OfType<Form1>().FirstOrDefault();
                foreach (Form f in mine)
                    if (f.GetType().Name == "MessageBoxForm")
                    {
                        boxes.Add((string)f.GetType().GetField("msgbox_text", BindingFlags.NonPublic | BindingFlags.Instance).GetValue(f));
                        if (form != null) log = form.Echo.Text;
                        f.Close();
                        closing = true;
                        return;
                    }
                if (form == null) return;
                if (closing) form.Close();
                else if (!clicked && args.Length == 2)
                {
                    clicked = true;
                    form.BeginInvoke(new Action(form.cmdAvviaAggiornamento.PerformClick));
                }
            };
            timer.Start();
            VikingUpdate.My.MyApplication.Main(args);
            timer.Stop();
        });
        t.SetApartmentState(ApartmentState.STA);
        Environment.CurrentDirectory = update;
        t.Start();
        bool ended = t.Join(60000);
        Environment.CurrentDirectory = AppDomain.CurrentDomain.BaseDirectory;
        Assert.True(ended, "the updater did not end");
        return (boxes, log);
    }

    [Fact]
    public void AServedVersionIsDownloadedUnzippedAndInstalled()
    {
        File.WriteAllText(Path.Combine(install, "Viking.exe"), "old");
        files["/viking/viking.zip"] = Zip(new Dictionary<string, string> { ["Viking.exe"] = "new exe", ["Lingue.txt"] = "captions", ["readme.txt"] = "notes" });

        var (boxes, log) = Run("2.1.0", "viking.zip");

        Assert.Equal(new[] { " Operation completed !" }, boxes);
        Assert.Equal("new exe", File.ReadAllText(Path.Combine(install, "Viking.exe")));
        Assert.Equal("captions", File.ReadAllText(Path.Combine(install, "Lingue.txt")));
        Assert.Equal("notes", File.ReadAllText(Path.Combine(install, "readme.txt")));
        Assert.False(Directory.Exists(Path.Combine(update, "temp")));
        Assert.False(File.Exists(Path.Combine(update, "viking.zip")));
        Assert.Contains("Found New Version : 2.1.0", log);
        Assert.Contains("File Size : ", log);
        Assert.Contains("Scrivo Update in Directory " + install, log);
        Assert.Contains("Viking updated to 2.1.0", log);
    }

    [Fact]
    public void AnyOtherArgumentCountIsRefused()
    {
        files["/viking/viking.zip"] = Zip(new Dictionary<string, string> { ["a.txt"] = "a" });
        Assert.Equal(new[] { "Bad Call to Update Process!" }, Run().boxes);
        Assert.Equal(new[] { "Bad Call to Update Process!" }, Run("viking.zip").boxes);
        Assert.Equal(0, requests);
        Assert.False(File.Exists(Path.Combine(install, "a.txt")));
    }

    [Fact]
    public void AMissingOrShortDownloadIsReportedAndNothingIsInstalled()
    {
        var (boxes, _) = Run("2.1.0", "viking.zip");
        Assert.StartsWith("Error During Update Process : ", Assert.Single(boxes));
        Assert.Contains("404", boxes[0]);

        files["/viking/viking.zip"] = Zip(new Dictionary<string, string> { ["a.txt"] = "a" });
        cut = 40;
        Assert.StartsWith("Error During Update Process : ", Assert.Single(Run("2.1.0", "viking.zip").boxes));
        Assert.Equal(new[] { "update" }, Directory.GetFileSystemEntries(install).Select(Path.GetFileName));
    }
}
