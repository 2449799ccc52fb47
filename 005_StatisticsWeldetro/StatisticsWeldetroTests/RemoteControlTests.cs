/*
 * Tests a plugin that implements IRemoteControl, both as MEF composes it and with no COM server
 * behind it, and check that calls fail softly with false, null or NaN rather than throwing. Two
 * tests set private fields by reflection. _qsHandle fakes an open session, and _qsStatServer is
 * replaced by a DispatchProxy recorder, so the test can see what would reach the server. Captured
 * console output shows whether a server call was attempted.
 */
using System;
using System.Collections.Generic;
using System.ComponentModel.Composition.Hosting;
using System.IO;
using System.Reflection;
using Qs_stat;
using Statistics.Interface;
using Statistics.Weldetro;
using Xunit;

public class RemoteControlTests
{
    static IRemoteControl Compose()
    {
        // The catalog covers the assembly that holds QsRemoteControl. GetExportedValue throws
        // unless exactly one IRemoteControl export is found.
        var container = new CompositionContainer(new AssemblyCatalog(typeof(QsRemoteControl).Assembly));
        return container.GetExportedValue<IRemoteControl>();
    }

    [Fact]
    public void HostComposesThePluginThroughMef()
    {
        Assert.IsType<QsRemoteControl>(Compose());
    }

    [Fact]
    public void ConnectWithoutComReturnsFalseAndCanBeRetried()
    {
        var plugin = Compose();
        Assert.False(plugin.ClientConnet());
        // The second call checks that a failed connect leaves the plugin able to try again.
        Assert.False(plugin.ClientConnet());
    }

    [Fact]
    public void DataAndResultCallsWithoutSessionFailWithoutThrowing()
    {
        var plugin = Compose();
        Assert.False(plugin.AddDataSet((byte[])null));
        Assert.False(plugin.AddDataSet(new byte[] { 1 }, true));
        Assert.False(plugin.AddDataSet("no-such-file.dfq"));
        plugin.EvaluateAllChar();
        Assert.False(plugin.GetGraphic(1, 100, 100, out object bitmap));
        Assert.Null(bitmap);
        Assert.False(plugin.GetGraphicExt(1, 0, 1, 2, 100, 100, out bitmap));
        Assert.Null(bitmap);
        Assert.Null(plugin.GetStatResult(1, 1000));
        Assert.Null(plugin.GetCharInfo(1, 0));
        // The dictionary turns the statistic enum into the numeric key that GetValue takes.
        Assert.True(double.IsNaN(plugin.GetValue(1, QsTokens.StatisticKeyDictionary[qsStatisticKey.Mean])));
    }

    [Fact]
    public void WithASessionOnlyTheMeanIsAskedOfTheServerAndStatResultErrorsReachTheCaller()
    {
        var plugin = new QsRemoteControl();
        // A handle of 1 stands for an open session, while _qsStatServer stays unset.
        typeof(QsRemoteControl).GetField("_qsHandle", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(plugin, 1);
        int mean = QsTokens.StatisticKeyDictionary[qsStatisticKey.Mean];
        var output = new StringWriter();
        TextWriter console = Console.Out;
        // A failed server call shows only as console text, so output is captured, and the finally
        // block restores the real console for other tests.
        Console.SetOut(output);
        try
        {
            // Any key other than the mean's is answered locally; the empty output below proves no
            // server call was tried.
            Assert.True(double.IsNaN(plugin.GetValue(1, mean + 1)));
            Assert.Equal("", output.ToString());
            // The mean goes to the server; here its missing server fails, and that turns into NaN.
            Assert.True(double.IsNaN(plugin.GetValue(1, mean)));
            Assert.NotEqual("", output.ToString());
        }
        finally
        {
            Console.SetOut(console);
        }
        Assert.Throws<NullReferenceException>(() => plugin.GetStatResult(1, 1000));
    }

    [Fact]
    public void SettingsAndSessionCallsWithoutServerChangeNothingOnTheServerSide()
    {
        var plugin = Compose();
        plugin.SetLanguage(49);
        plugin.SetGraphicType(3, 1);
        plugin.SetStatsModule(2);
        plugin.Reconnect();
        Assert.Equal(string.Empty, plugin.GetVersion());
        // As written: with no session the licence is reported active without a check.
        Assert.True(plugin.ActivateLicense(1));
        Assert.False(plugin.ClientConnet());
    }

    /// <summary>Stands for the server: keeps what each TransmitFileExt call is given.</summary>
    public class TransmitRecorder : DispatchProxy
    {
        /// <summary>
        /// Holds the whole argument array of each TransmitFileExt call, in call order.
        /// </summary>
        public readonly List<object[]> Transmitted = new();

        protected override object Invoke(MethodInfo method, object[] args)
        {
            if (method.Name == "TransmitFileExt") Transmitted.Add(args);
            // Every method returns null, so calls other than TransmitFileExt do nothing.
            return null;
        }
    }

    [Fact]
    public void AFileIsSentWithCrLfAndAMissingFileIsNotSent()
    {
        var plugin = new QsRemoteControl();
        // DispatchProxy needs an interface type here and sends every call on it to Invoke.
        var server = DispatchProxy.Create<TQsstatRemoteControl, TransmitRecorder>();
        typeof(QsRemoteControl).GetField("_qsStatServer", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(plugin, server);
        typeof(QsRemoteControl).GetField("_qsHandle", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(plugin, 1);
        string path = Path.GetTempFileName();
        try
        {
            // The content has no line ending, so the appended CR LF (13, 10) can be seen in what
            // is sent.
            File.WriteAllBytes(path, new byte[] { 65, 66, 67 });
            Assert.True(plugin.AddDataSet(path, true));
            Assert.False(plugin.AddDataSet(path + ".missing"));
            // Assert.Single shows the missing file never reached the server; the double cast is
            // needed because the proxy is typed as the interface.
            object[] sent = Assert.Single(((TransmitRecorder)(object)server).Transmitted);
            Assert.Equal(new byte[] { 65, 66, 67, 13, 10 }, sent[1]);
            // Argument 2 is a byte the plugin adds itself; for this call it is expected to be 2.
            Assert.Equal((byte)2, sent[2]);
        }
        finally
        {
            File.Delete(path);
        }
    }
}
