/*
 * Checks that the event multicaster raises AxSocket's events and copies back what the handlers
 * change. Each test subscribes a handler on the socket, calls the multicaster's method for that
 * event, and then checks the sender and the ref arguments. The multicaster is built over the same
 * socket the handlers are attached to. xUnit builds a new instance for each test, so handlers
 * never carry over from one test to another.
 */
using System;
using AxSocketWrenchCtrl;
using Xunit;

/// <summary>
/// The control calls the multicaster, which raises AxSocket's events and hands back what the
/// handlers changed.
/// </summary>
public class AxSocketEventTests
{
    readonly AxSocket socket = new AxSocket();
    readonly AxSocketEventMulticaster control;

    public AxSocketEventTests()
    {
        control = new AxSocketEventMulticaster(socket);
    }

    [Fact]
    public void ConnectReachesTheHandlerWithTheSocketAsSender()
    {
        object sender = null;
        socket.ConnectEvent += (s, e) => sender = s;
        control.Connect();
        Assert.Same(socket, sender);
    }

    [Fact]
    public void AcceptHandsBackTheSocketIdThatTheHandlerSet()
    {
        // The handler sees the 3 passed in and writes 7, and Accept must copy that value back into
        // the caller's ref variable.
        socket.AcceptEvent += (s, e) => { Assert.Same(socket, s); Assert.Equal(3, e.socketId); e.socketId = 7; };
        short socketId = 3;
        control.Accept(ref socketId);
        Assert.Equal(7, socketId);
    }

    [Fact]
    public void ReadHandsBackBothValues()
    {
        // Both arguments are ref: the handler turns dataLength 5 into 15 and isUrgent 0 into 1,
        // and both changes must reach the caller.
        socket.ReadEvent += (s, e) => { Assert.Same(socket, s); e.dataLength += 10; e.isUrgent = 1; };
        short dataLength = 5, isUrgent = 0;
        control.Read(ref dataLength, ref isUrgent);
        Assert.Equal(15, dataLength);
        Assert.Equal(1, isUrgent);
    }

    [Fact]
    public void LastErrorHandsBackCodeTextAndResponse()
    {
        socket.LastErrorEvent += (s, e) =>
        {
            Assert.Same(socket, s);
            Assert.Equal("refused", e.errorString);
            e.errorCode = 0;
            // The null must come back as null rather than be replaced by some default string.
            e.errorString = null;
            e.response = 2;
        };
        short errorCode = 10061, response = 0;
        string errorString = "refused";
        control.LastError(ref errorCode, ref errorString, ref response);
        Assert.Equal(0, errorCode);
        Assert.Null(errorString);
        Assert.Equal(2, response);
    }

    [Fact]
    public void ARemovedHandlerIsNoLongerCalled()
    {
        int calls = 0;
        EventHandler handler = (s, e) => calls++;
        socket.DisconnectEvent += handler;
        control.Disconnect();
        // The first Disconnect counts one call; after removal the second raises to no handler, so
        // the count stays at 1.
        socket.DisconnectEvent -= handler;
        control.Disconnect();
        Assert.Equal(1, calls);
    }
}
