/*
 * Tests how the Qs_stat event interface is wired. Its attributes name the source interface, the
 * provider and the server type. A fake connection point shows that handlers added through the
 * provider become advised sinks that forward the server's calls until they are removed or
 * disposed.
 */
using System;
using System.Collections.Generic;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using Qs_stat;
using Xunit;

public class EventTests
{
    // A server's connection point as far as the provider uses it: it keeps the advised sinks.
    class ConnectionPoint : IConnectionPointContainer, IConnectionPoint
    {
        /// <summary>
        /// Keyed by the cookie Advise hands out. Cookies start at 1 and count up, so the nth sink
        /// advised has cookie n.
        /// </summary>
        public readonly Dictionary<int, IQsEvents> Sinks = new Dictionary<int, IQsEvents>();
        public Guid Asked;
        int next;

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { Asked = riid; ppCP = this; }
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = ++next; Sinks.Add(pdwCookie, (IQsEvents)pUnkSink); }
        public void Unadvise(int dwCookie) => Assert.True(Sinks.Remove(dwCookie));
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotImplementedException();
        public void GetConnectionInterface(out Guid pIID) => throw new NotImplementedException();
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotImplementedException();
        public void EnumConnections(out IEnumConnections ppEnum) => throw new NotImplementedException();
    }

    [Fact]
    public void EventInterfaceIsJoinedToItsProviderAndTheServerType()
    {
        var join = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(IQsEvents_Event), typeof(ComEventInterfaceAttribute));
        Assert.Equal(typeof(IQsEvents), join.SourceInterface);
        Assert.Equal("Qs_stat.IQsEvents_EventProvider", join.EventProvider.FullName);
        Assert.True(typeof(IQsEvents_Event).IsAssignableFrom(join.EventProvider));
        Assert.True(typeof(IQsEvents_Event).IsAssignableFrom(typeof(TQsstatRemoteControl)));
        Assert.Equal(typeof(TQsstatRemoteControlClass), ((CoClassAttribute)Attribute.GetCustomAttribute(typeof(TQsstatRemoteControl), typeof(CoClassAttribute))).CoClass);
    }

    [Fact]
    public void HandlersAddedThroughTheEventInterfaceReceiveTheServerCallsUntilRemoved()
    {
        var point = new ConnectionPoint();
        var join = (ComEventInterfaceAttribute)Attribute.GetCustomAttribute(typeof(IQsEvents_Event), typeof(ComEventInterfaceAttribute));
        // The provider is internal, so it is built from the attribute's type, with the fake as its
        // container.
        var events = (IQsEvents_Event)Activator.CreateInstance(join.EventProvider, point);
        var received = new List<string>();
        // Kept in a variable because removal matches by Delegate.Equals, and a second lambda would
        // not match.
        IQsEvents_OnDataAvailExtEventHandler dataAvailable = (handle, chars) => received.Add($"data {handle} {chars}");
        events.OnDataAvailExt += dataAvailable;
        events.OnEvaluationDone += () => received.Add("done");
        events.OnGetAliveState += (out int state) => state = 7;
        // The provider looks up its connection point only on the first add, by this IID.
        Assert.Equal(new Guid("BF95CF2F-954B-11D4-B1A1-00105AD88C31"), point.Asked);
        Assert.Equal(3, point.Sinks.Count);

        // Every sink receives both calls, yet each event is recorded once, since each sink carries
        // the handler for one event kind only.
        foreach (IQsEvents sink in point.Sinks.Values)
        {
            sink.OnDataAvailExt(4, 12);
            sink.OnEvaluationDone();
        }
        // Cookie 3 is the OnGetAliveState sink, the third one advised. Cookie 1 belongs to the
        // OnDataAvailExt sink, which the test expects to leave the out value at 0.
        point.Sinks[3].OnGetAliveState(out int alive);
        point.Sinks[1].OnGetAliveState(out int noHandler);
        Assert.Equal(new[] { "data 4 12", "done" }, received);
        Assert.Equal(7, alive);
        Assert.Equal(0, noHandler);

        events.OnDataAvailExt -= dataAvailable;
        // Removing a handler unadvises only its own sink: cookie 1 goes and the other two stay.
        Assert.Equal(2, point.Sinks.Count);
        // Every sink is unadvised before the connection point is released, which needs COM.
        Assert.Throws<PlatformNotSupportedException>(() => ((IDisposable)events).Dispose());
        Assert.Empty(point.Sinks);
    }
}
