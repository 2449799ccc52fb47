/*
 * Checks the generated MTM V1 message types by filling every field of each type with a non-default
 * value through descriptors and reflection, then round-tripping each message through the binary
 * and JSON formats. Other tests check the descriptor's types, enums and service methods, zero
 * defaults, nested repeated fields, deep copies and a Timestamp field. Filled and Sample call each
 * other, so message-typed fields are filled recursively.
 */
using System;
using System.Linq;
using Google.Protobuf;
using Google.Protobuf.Reflection;
using Google.Protobuf.WellKnownTypes;
using Hexagon.MTM.V1;
using Xunit;

public class MessageTests
{
    // A non-default value for each field, so that every field is written and read back.
    static object Sample(FieldDescriptor field) => field.FieldType switch
    {
        FieldType.String => field.Name + "-value",
        FieldType.Bytes => ByteString.CopyFrom(1, 2, 3),
        FieldType.Bool => true,
        FieldType.Double => 2.5,
        FieldType.Float => 1.5f,
        FieldType.Int32 or FieldType.SInt32 or FieldType.SFixed32 => 7,
        FieldType.Int64 or FieldType.SInt64 or FieldType.SFixed64 => 1700000000L,
        FieldType.UInt32 or FieldType.Fixed32 => 7u,
        FieldType.UInt64 or FieldType.Fixed64 => 70000000000UL,
        FieldType.Enum => field.EnumType.Values.Last().Number,
        FieldType.Message => Filled(field.MessageType),
        _ => throw new NotSupportedException(field.FieldType.ToString()),
    };

    /// <summary>
    /// Starts from an empty parse, because a descriptor gives a parser but no constructor. For the
    /// Timestamp field the recursion gives seconds 1700000000 and nanos 7, which the JSON formatter
    /// accepts.
    /// </summary>
    static IMessage Filled(MessageDescriptor type)
    {
        IMessage message = type.Parser.ParseFrom(ByteString.Empty);
        foreach (var field in type.Fields.InFieldNumberOrder())
        {
            object value = Sample(field);
            // Sample gives an enum as its number, but the accessor needs the CLR enum value, so it
            // is converted here. The last declared value is used because proto3 makes the first
            // one zero, the default.
            if (field.FieldType == FieldType.Enum)
                value = System.Enum.ToObject(field.EnumType.ClrType, value);
            // Repeated fields get the same value twice, so a round trip must keep two elements and
            // not just one.
            if (field.IsRepeated)
            {
                var list = (System.Collections.IList)field.Accessor.GetValue(message);
                list.Add(value);
                list.Add(value);
            }
            else
                field.Accessor.SetValue(message, value);
        }
        return message;
    }

    [Fact]
    public void EveryMessageTypeRoundTripsThroughBytesAndJson()
    {
        // Fixes the count so that an added or dropped message type shows up here.
        Assert.Equal(58, MtmV1Reflection.Descriptor.MessageTypes.Count);
        foreach (var type in MtmV1Reflection.Descriptor.MessageTypes)
        {
            IMessage message = Filled(type);
            IMessage parsed = type.Parser.ParseFrom(message.ToByteArray());
            Assert.Equal(message, parsed);
            // Inequality with the empty message shows that Filled really set fields.
            Assert.NotEqual(type.Parser.ParseFrom(ByteString.Empty), parsed);
            // The JSON pass also relies on 2.5 and 1.5 being exact in binary floating point.
            Assert.Equal(message, JsonParser.Default.Parse(JsonFormatter.Default.Format(message), type));
        }
    }

    [Fact]
    public void DescriptorResolvesTypesEnumsAndServiceMethods()
    {
        var file = MtmV1Reflection.Descriptor;
        Assert.Equal("protos/MtmV1.proto", file.Name);
        Assert.All(file.MessageTypes, t => Assert.Equal("Hexagon.MTM.V1", t.ClrType.Namespace));
        Assert.Equal(typeof(MoveType), file.FindTypeByName<EnumDescriptor>("MoveType").ClrType);
        Assert.Equal(11, file.EnumTypes.Count);
        var service = Assert.Single(file.Services);
        Assert.Equal("MTMService", service.Name);
        var move = service.FindMethodByName("Move");
        Assert.Equal(MoveRequest.Descriptor, move.InputType);
        Assert.True(move.IsServerStreaming);
        Assert.Equal(Empty.Descriptor, service.FindMethodByName("GetUnit").InputType);
    }

    [Fact]
    public void UnsetFieldsReadAsTheirZeroDefaultsAndAreNotWritten()
    {
        var status = new GetMachineStatusResponse();
        Assert.Equal(MachineStatus.machine_offline, status.State);
        Assert.Equal("", status.AlarmInfo);
        // With every field at its default nothing is written, so the encoding is zero bytes long.
        Assert.Empty(status.ToByteArray());
        Assert.Equal(MoveType.Absolute, new MoveCommand().MoveType);
        Assert.Equal(CommandStatus.ToDo, MoveResponse.Parser.ParseFrom(new MoveResponse { Tag = "t" }.ToByteArray()).Status);
        // The JSON formatter omits default fields, so only State appears, by its enum value name.
        Assert.Equal("{ \"State\": \"machine_alarm\" }", JsonFormatter.Default.Format(new GetMachineStatusResponse { State = MachineStatus.machine_alarm }));
    }

    [Fact]
    public void RepeatedNestedMessagesKeepTheirOrderAndDeepCopiesAreIndependent()
    {
        var request = new MoveRequest { Commands = { new MoveCommand { Tag = "a" }, new MoveCommand { Tag = "b",
            TargetPosition = { new AxisMovePosition { AxisName = "X", AxisValue = 1 } } } } };
        var parsed = MoveRequest.Parser.ParseFrom(request.ToByteArray());
        Assert.Equal(new[] { "a", "b" }, parsed.Commands.Select(c => c.Tag));
        var copy = parsed.Clone();
        copy.Commands[1].TargetPosition[0].AxisValue = 2;
        // Clone copies nested messages, so changing the copy leaves the parsed request at 1.
        Assert.Equal(1, parsed.Commands[1].TargetPosition[0].AxisValue);
        Assert.NotEqual(parsed, copy);
    }

    [Fact]
    public void TimestampFieldKeepsItsInstantThroughBytesAndJson()
    {
        // Timestamp.FromDateTime needs a UTC DateTime, and the JSON form writes the instant with a
        // trailing Z.
        var start = new DateTime(2026, 12, 14, 8, 30, 15, DateTimeKind.Utc);
        var license = new LicenseInfoResponse { IsSuccess = true, Type = LicenseType.Permanent, StartTime = Timestamp.FromDateTime(start), NumberOfDays = 30 };
        var parsed = LicenseInfoResponse.Parser.ParseFrom(license.ToByteArray());
        Assert.Equal(start, parsed.StartTime.ToDateTime());
        Assert.Contains("\"StartTime\": \"2026-12-14T08:30:15Z\"", JsonFormatter.Default.Format(parsed));
    }
}
