using System;
using System.Reflection;
using System.Runtime.InteropServices;
using System.Windows.Forms;
using AxSocketWrenchCtrl;
using SocketWrenchCtrl;
using Xunit;

/// <summary>
/// On Mono no ActiveX control is ever attached, so AxSocket is tested as it stands before one is.
/// </summary>
public class AxSocketTests
{
    static readonly PropertyInfo[] Properties = typeof(AxSocket).GetProperties(BindingFlags.Public | BindingFlags.Instance | BindingFlags.DeclaredOnly);

    static int DispIdOf(MemberInfo member) => member.GetCustomAttribute<DispIdAttribute>().Value;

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
        Assert.Equal("Invoke:get_AdapterAddress", Refusal(() => socket.get_AdapterAddress(0)));
        Assert.Equal("Invoke:ReadBytes", Refusal(() => socket.ReadBytes(new byte[4])));
    }

    [Fact]
    public void EveryPropertyForwardsToTheControlMemberOfTheSameDispIdAndType()
    {
        foreach (var property in Properties)
        {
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
            Assert.Equal(DispIdOf(member), DispIdOf(typeof(SocketClass).GetMember(member.Name)[0]));
        }
    }
}
