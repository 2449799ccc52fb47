// A caller of the MTM V1 contract: builds a MoveRequest, round-trips it and lists the service.
using System;
using Google.Protobuf;
using Hexagon.MTM.V1;

var request = new MoveRequest();
// MoveType.Absolute is the enum's zero value, so this field is not written in the encoding.
request.Commands.Add(new MoveCommand { Tag = "approach", Feedrate = 500, MoveType = MoveType.Absolute,
    TargetPosition = { new AxisMovePosition { AxisName = "X", AxisValue = 10.5 }, new AxisMovePosition { AxisName = "Z", AxisValue = -2 } } });
request.Commands.Add(new MoveCommand { Tag = "retract", Feedrate = 1000, MoveType = MoveType.Relative,
    TargetPosition = { new AxisMovePosition { AxisName = "Z", AxisValue = 50 } } });

byte[] bytes = request.ToByteArray();
MoveRequest parsed = MoveRequest.Parser.ParseFrom(bytes);
// Equals compares field by field, so true means the binary round trip kept every value.
Console.WriteLine($"{bytes.Length} bytes, equal after parsing: {parsed.Equals(request)}");
Console.WriteLine(JsonFormatter.Default.Format(parsed));
// Lists the method names of the file's single service, in declared order.
foreach (var method in MtmV1Reflection.Descriptor.Services[0].Methods)
    Console.WriteLine(method.Name);
