' A caller of the client API: connects to the controller's service (an address and a key as
' arguments, none for the local service) and prints the machine's state.
Imports Lorvelio.CMEBTAPI.Enumerations

Module Program
  Sub Main(ByVal args() As String)
    Dim connection As New CMachineConnection(If(args.Length > 0, args(0), Nothing), key:=If(args.Length > 1, args(1), Nothing))
    connection.Connect()
    Console.WriteLine("Connected: {0}", connection.Connected)
    Using machine As New CMachine(connection)
      Console.WriteLine("Execution mode: {0}", machine.GetExecutionMode())
      Console.WriteLine("Operation mode: {0}", machine.GetOperationMode())
      Console.WriteLine("Panel mode: {0}", machine.GetPanelMode())
      Console.WriteLine("Power-on time: {0}", machine.GetPowerOnTime())
      Dim alarm As CCurrentAlarm = machine.GetCurrentAlarm()
      Console.WriteLine("Current alarm: {0}", If(alarm Is Nothing, "none", alarm.AlarmNumber & " " & alarm.AlarmMessage))
      For Each axis As AxisIndexEnum In {AxisIndexEnum.X_Axis, AxisIndexEnum.Y_Axis, AxisIndexEnum.Z_Axis}
        Console.WriteLine("Zero offset {0}: {1} mm", axis, machine.GetZeroOffset(axis))
      Next
    End Using
  End Sub
End Module
