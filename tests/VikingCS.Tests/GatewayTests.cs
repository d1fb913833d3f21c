using System;
using System.Collections.Generic;
using System.Diagnostics;
using System.IO;
using System.Threading;
using CalraVia.BtCommLib.Communication;
using CalraVia.BtCommLib.Domain.HighLevel;
using Xunit;

// Runs the library against the gateway stand-in (stubs/openwebnet_gateway.py) on loopback.
public class GatewayTests : IDisposable
{
    Process gateway;
    int port;
    readonly IBTCommChan chan = BTCommMgr.Instance.getCommChan(BTChanTypes.Open);

    public GatewayTests()
    {
        StartGateway(0);
    }

    void StartGateway(int onPort)
    {
        // Its own working folder: UpdaterTests, run alongside, changes and deletes the process-wide one.
        string script = Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "../../../../../stubs/openwebnet_gateway.py"));
        gateway = Process.Start(new ProcessStartInfo("python3", "\"" + script + "\" " + onPort) { UseShellExecute = false, RedirectStandardOutput = true, WorkingDirectory = AppDomain.CurrentDomain.BaseDirectory });
        port = int.Parse(gateway.StandardOutput.ReadLine());
    }

    public void Dispose()
    {
        chan.disconnect();
        if (!gateway.HasExited) gateway.Kill();
    }

    BTCommErr Connect(string mode, int toPort)
    {
        var par = new BTCommChanPar();
        par.setConnPar("MODE", mode);
        par.setConnPar("IP", "127.0.0.1");
        par.setConnPar("PORT", toPort.ToString());
        return chan.connect(par);
    }

    [Fact]
    public void ConnectsInEachModeAndRefusesAClosedPort()
    {
        Assert.Equal(0, Connect("RW", port).ErrCode);
        Assert.True(chan.isConnected());
        chan.disconnect();
        Assert.Equal(0, Connect("RW_ASY", port).ErrCode);
        chan.disconnect();
        Assert.Equal(0, Connect("MON", port).ErrCode);
        chan.disconnect();

        var closed = new System.Net.Sockets.TcpListener(System.Net.IPAddress.Loopback, 0);
        closed.Start();
        int closedPort = ((System.Net.IPEndPoint)closed.LocalEndpoint).Port;
        closed.Stop();
        Assert.Equal(1001, Connect("RW", closedPort).ErrCode);
    }

    [Fact]
    public void SendsACommandAndReadsItBackAsRawFrames()
    {
        Connect("RW", port);
        Assert.Equal(0, chan.Send(new DefaultMsgRequest { Who = "1", What = "1", Where = "21" }).ErrCode);

        List<string> reply;
        Assert.Equal(0, chan.Send("*#1*21##", out reply).ErrCode);
        Assert.Equal(new[] { "*1*1*21##", BTOpenConstFrame.ACK_FRM }, reply);
    }

    [Fact]
    public void ANackedRequestIsReported()
    {
        Connect("RW", port);
        List<string> reply;
        BTCommErr err = chan.Send("*#1*99##", out reply);
        Assert.True(err.isErr());
        Assert.Contains(BTOpenConstFrame.NACK_FRM, reply);
    }

    [Fact]
    public void TypedRequestGetsATypedReply()
    {
        Connect("RW", port);
        Assert.Equal(0, chan.Send(new DefaultMsgRequestWriteDimension { Who = "4", Where = "1", Dimension = "14", DimValues = new[] { "0215", "3" } }).ErrCode);

        List<object> reply;
        // A reply frame of a kind that no handler is registered for is left out.
        Assert.Equal(0, chan.Send(new DefaultMsgRequestDimension { Who = "4", Where = "1", Dimension = "14" }, out reply).ErrCode);
        Assert.Empty(reply);
        chan.HandleEvent("EventStatusDimension", typeof(DefaultMsgEventStatusDimension));
        Assert.Equal(0, chan.Send(new DefaultMsgRequestDimension { Who = "4", Where = "1", Dimension = "14" }, out reply).ErrCode);
        var dim = Assert.IsType<DefaultMsgEventStatusDimension>(Assert.Single(reply));
        Assert.Equal(new[] { "0215", "3" }, dim.DimValues);
    }

    [Fact]
    public void MonitorSessionDeliversEvents()
    {
        var events = new List<object>();
        var got = new ManualResetEventSlim();
        chan.HandleEvent("EventStatus", typeof(DefaultMsgEventStatus));
        chan.notifyEventPippo += e => { lock (events) events.Add(e); got.Set(); };
        Connect("RW", port);

        chan.Send(new DefaultMsgRequest { Who = "1", What = "0", Where = "23" });

        Assert.True(got.Wait(5000));
        var ev = Assert.IsType<DefaultMsgEventStatus>(events[0]);
        Assert.Equal("1", ev.Who);
        Assert.Equal("0", ev.What);
        Assert.Equal("23", ev.Where);
    }

    [Fact]
    public void DisconnectStopsTheChannelAndItsKeepAlive()
    {
        Connect("RW", port);
        chan.disconnect();
        Assert.False(chan.isConnected());
        Assert.Equal((long)BTCommErr.m_errorType.e_ConnNotAvailable, chan.Send(new DefaultMsgRequest { Who = "1", What = "1", Where = "21" }).ErrCode);
        var keepAlive = (System.Timers.Timer)typeof(BTOpenCommChan).GetField("keepalive", System.Reflection.BindingFlags.NonPublic | System.Reflection.BindingFlags.Instance).GetValue(chan);
        Assert.False(keepAlive.Enabled);
    }

    [Fact]
    public void AGatewayThatGoesAwayIsNoticed()
    {
        Connect("MON", port);
        gateway.Kill();
        gateway.WaitForExit();
        var waited = Stopwatch.StartNew();
        while (chan.isConnected() && waited.ElapsedMilliseconds < 5000) Thread.Sleep(50);
        Assert.False(chan.isConnected());
    }

    [Fact]
    public void AGatewayThatComesBackDeliversMonitorEventsAgain()
    {
        var got = new AutoResetEvent(false);
        chan.HandleEvent("EventStatus", typeof(DefaultMsgEventStatus));
        chan.notifyEventPippo += e => got.Set();
        Connect("RW", port);
        gateway.Kill();
        gateway.WaitForExit();
        var waited = Stopwatch.StartNew();
        while (chan.isConnected() && waited.ElapsedMilliseconds < 5000) Thread.Sleep(50);
        StartGateway(port);

        ((BTOpenCommChan)chan).KeepAlive(null, null);
        Assert.True(chan.isConnected());
        chan.Send(new DefaultMsgRequest { Who = "1", What = "1", Where = "23" });
        Assert.True(got.WaitOne(5000));
    }
}
