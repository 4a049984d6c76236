/*
 * Tests the COM event provider named by ComEventInterfaceAttribute on _DSocketWrenchEvents_Event.
 * It runs over a test double that acts as both the connection point container and the connection
 * point. Each add of a handler must advise a sink of its own, and each sink must call only its own
 * handler. A remove must unadvise just that sink's cookie, and Dispose must unadvise all the sinks
 * that remain.
 */
using System;
using System.Collections.Generic;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.InteropServices.ComTypes;
using SocketWrenchCtrl;
using Xunit;

/// <summary>
/// The provider over a test double of the control's connection point, as COM hands it the control.
/// </summary>
public class EventProviderTests
{
    class ConnectionPoint : IConnectionPoint, IConnectionPointContainer
    {
        /// <summary>
        /// Records the interface id the provider asks the container for.
        /// </summary>
        public Guid Asked;
        public readonly Dictionary<int, _DSocketWrenchEvents> Sinks = new Dictionary<int, _DSocketWrenchEvents>();
        public readonly List<int> Unadvised = new List<int>();

        public void FindConnectionPoint(ref Guid riid, out IConnectionPoint ppCP) { Asked = riid; ppCP = this; }
        /// <summary>
        /// Cookies are 1, 2 and 3 in Advise order and are never reused, because unadvised cookies
        /// still count. For example, after cookies 1 and 2, with 2 unadvised, the next cookie is 1
        /// + 1 + 1 = 3.
        /// </summary>
        public void Advise(object pUnkSink, out int pdwCookie) { pdwCookie = Sinks.Count + Unadvised.Count + 1; Sinks.Add(pdwCookie, (_DSocketWrenchEvents) pUnkSink); }
        public void Unadvise(int dwCookie) { Sinks.Remove(dwCookie); Unadvised.Add(dwCookie); }
        /// <summary>
        /// The provider is not expected to call these members, so they throw.
        /// </summary>
        public void EnumConnectionPoints(out IEnumConnectionPoints ppEnum) => throw new NotSupportedException();
        public void GetConnectionInterface(out Guid pIID) => throw new NotSupportedException();
        public void GetConnectionPointContainer(out IConnectionPointContainer ppCPC) => throw new NotSupportedException();
        public void EnumConnections(out IEnumConnections ppEnum) => throw new NotSupportedException();
    }

    readonly ConnectionPoint control = new ConnectionPoint();
    readonly _DSocketWrenchEvents_Event events;

    public EventProviderTests()
    {
        var provider = typeof(_DSocketWrenchEvents_Event).GetCustomAttribute<ComEventInterfaceAttribute>().EventProvider;
        // The double is passed as the provider's constructor argument, as if COM were handing over
        // the control.
        events = (_DSocketWrenchEvents_Event) Activator.CreateInstance(provider, control);
    }

    [Fact]
    public void EachAddAdvisesOneSinkThatReachesItsHandler()
    {
        var calls = new List<string>();
        // This add gets cookie 1 for Read, and the Timer add below gets cookie 2.
        events.add_Read((ref short dataLength, ref short isUrgent) => { calls.Add("Read " + dataLength); isUrgent = 1; });
        events.add_Timer(() => calls.Add("Timer"));
        Assert.Equal(typeof(_DSocketWrenchEvents).GUID, control.Asked);
        Assert.Equal(2, control.Sinks.Count);

        short length = 5, urgent = 0;
        // Sink 1 ignores Timer and sink 2 ignores Read, so calls holds exactly one entry from
        // each. An urgent value of 1 shows that the handler's ref write reached the caller.
        control.Sinks[1].Read(ref length, ref urgent);
        control.Sinks[1].Timer();
        control.Sinks[2].Read(ref length, ref urgent);
        control.Sinks[2].Timer();
        Assert.Equal(new[] { "Read 5", "Timer" }, calls);
        Assert.Equal(1, urgent);
    }

    [Fact]
    public void ARemoveUnadvisesThatSinkAloneAndDisposeTheRest()
    {
        // The two Connect handlers get cookies 1 and 2, and the Write handler gets cookie 3.
        _DSocketWrenchEvents_ConnectEventHandler first = () => { }, second = () => { };
        events.add_Connect(first);
        events.add_Connect(second);
        events.add_Write(() => { });

        // Only the second handler's cookie, 2, is unadvised; the first Connect sink stays.
        events.remove_Connect(second);
        Assert.Equal(new[] { 2 }, control.Unadvised);

        ((IDisposable) events).Dispose();
        // Dispose unadvises the remaining cookies 1 and 3, in that order, after the 2 from before.
        Assert.Equal(new[] { 2, 1, 3 }, control.Unadvised);
    }
}
