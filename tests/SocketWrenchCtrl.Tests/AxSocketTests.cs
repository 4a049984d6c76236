/*
 * Tests AxSocket with no ActiveX control attached and checks how it maps onto the COM interface.
 * Every declared property and the sampled methods must throw InvalidActiveXStateException, and the
 * text of that exception names the kind of call and the member. Properties must match
 * _DSocketWrench members by DispId and type, and SocketClass must carry the same DispIds. A
 * RealProxy is placed in the private ocx field to check that ReadBytes hands the returned array
 * back through its ref argument.
 */
using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Runtime.Remoting.Messaging;
using System.Runtime.Remoting.Proxies;
using System.Windows.Forms;
using AxSocketWrenchCtrl;
using SocketWrenchCtrl;
using Xunit;

/// <summary>
/// On Mono no ActiveX control is ever attached, so AxSocket is tested as it stands before one is.
/// </summary>
public class AxSocketTests
{
    /// <summary>
    /// Only public instance properties declared on AxSocket itself, leaving out those inherited
    /// from AxHost; the first test pins their count at 69.
    /// </summary>
    static readonly PropertyInfo[] Properties = typeof(AxSocket).GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);

    static int DispIdOf(MemberInfo member) => member.GetCustomAttribute<DispIdAttribute>().Value;

    /// <summary>
    /// Calls made through reflection wrap the exception in TargetInvocationException, and direct
    /// calls do not, so it is unwrapped only when wrapped. The exception's text is returned for
    /// comparison with "Kind:Name".
    /// </summary>
    static string Refusal(Action call)
    {
        var error = Record.Exception(call);
        if (error is TargetInvocationException) error = error.InnerException;
        return Assert.IsType<AxHost.InvalidActiveXStateException>(error).ToString();
    }

    [Fact]
    public void EveryPropertyRefusesNamingItselfAndTheKindOfCall()
    {
        var socket = new AxSocket();
        Assert.Equal(69, Properties.Length);
        foreach (var property in Properties)
        {
            // string has no parameterless constructor for Activator, so it gets "" instead; value
            // types get their default.
            var value = property.PropertyType == typeof(string) ? "" : Activator.CreateInstance(property.PropertyType);
            Assert.Equal("PropertyGet:" + property.Name, Refusal(() => property.GetValue(socket)));
            Assert.Equal("PropertySet:" + property.Name, Refusal(() => property.SetValue(socket, value)));
        }
    }

    [Fact]
    public void MethodsRefuseNamingThemselves()
    {
        var socket = new AxSocket();
        Assert.Equal("Invoke:Connect", Refusal(() => socket.Connect()));
        // An indexed accessor exposed as a method counts as an Invoke, not a PropertyGet.
        Assert.Equal("Invoke:get_AdapterAddress", Refusal(() => socket.get_AdapterAddress(0)));
        object buffer = new byte[4];
        Assert.Equal("Invoke:ReadBytes", Refusal(() => socket.ReadBytes(ref buffer)));
    }

    /// <summary>
    /// Stands where the control is attached, and answers ReadBytes as COM does: the bytes read come
    /// back in a new array in Value.
    /// </summary>
    class ReadingControl : RealProxy
    {
        public ReadingControl() : base(typeof(_DSocketWrench)) { }

        public override IMessage Invoke(IMessage message)
        {
            var call = (IMethodCallMessage) message;
            var read = new byte[] { 1, 2, 3 };
            // The return value is 0, with two out arguments: a new array holding 1, 2 and 3, and
            // Args[1] echoed back unchanged.
            return new ReturnMessage((short) 0, new object[] { read, call.Args[1] }, 2, call.LogicalCallContext, call);
        }
    }

    [Fact]
    public void ReadBytesHandsTheBytesReadBackToTheCaller()
    {
        var socket = new AxSocket();
        // Filling ocx makes AxSocket forward calls to the proxy's Invoke instead of refusing them.
        typeof(AxSocket).GetField("ocx", BindingFlags.NonPublic | BindingFlags.Instance).SetValue(socket, new ReadingControl().GetTransparentProxy());
        // Both arrays start as zeros, so 1, 2, 3 afterwards proves that the array returned by the
        // proxy replaced the one passed in.
        object buffer = new byte[3], counted = new byte[3];
        Assert.Equal(0, socket.ReadBytes(ref buffer));
        Assert.Equal(0, socket.ReadBytes(ref counted, 3));
        Assert.Equal(new byte[] { 1, 2, 3 }, buffer);
        Assert.Equal(new byte[] { 1, 2, 3 }, counted);
    }

    [Fact]
    public void EveryPropertyForwardsToTheControlMemberOfTheSameDispIdAndType()
    {
        foreach (var property in Properties)
        {
            // AxSocket's CtlState and CtlHandle pair with the control's State and Handle; every
            // other property has the same name on both sides.
            var name = property.Name == "CtlState" ? "State" : property.Name == "CtlHandle" ? "Handle" : property.Name;
            var target = typeof(_DSocketWrench).GetProperty(name);
            Assert.Equal(property.PropertyType, target.PropertyType);
            Assert.Equal(DispIdOf(property), DispIdOf(target));
        }
    }

    [Fact]
    public void SocketClassHoldsEveryControlMemberUnderItsDispId()
    {
        Assert.True(typeof(Socket).IsAssignableFrom(typeof(SocketClass)));
        Assert.Equal(typeof(SocketClass), typeof(Socket).GetCustomAttribute<CoClassAttribute>().CoClass);
        foreach (var member in typeof(_DSocketWrench).GetMembers())
        {
            if (member.GetCustomAttribute<DispIdAttribute>() == null) continue;
            // GetMember(...)[0] takes the first member with that name, so for overloads only that
            // one is compared.
            Assert.Equal(DispIdOf(member), DispIdOf(typeof(SocketClass).GetMember(member.Name)[0]));
        }
    }
}
