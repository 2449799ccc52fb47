Imports System.Globalization
Imports System.Reflection
Imports Lorvelio.CMEBTAPI
Imports Lorvelio.CMEBTAPI.Enumerations
Imports Lorvelio.CMEBTAPI.MacMan
Imports Lorvelio.CMEBTAPI.Structures

''' <summary>
''' The machine behind the stand-in: one keyed store for every member. A member's interface, its
''' name without Get/Is/Set/Add/Cal, and its index arguments make the key, so what a Set, Add or
''' Cal writes (Cal writes as Set does), the Get reads back; a From/To read returns the stored
''' values in order. Lengths are kept in millimetres and converted by the DataUnit argument. A
''' write raises the matching Changed event for each key registered on it. Any other call is an
''' operation of the machine, kept in the operation history; an alarm is kept in the alarm history.
''' </summary>
Public Class MachineState
  Private Const InchInMm As Double = 25.4
  Private ReadOnly m_lock As New Object
  Private ReadOnly m_values As New Dictionary(Of String, Object)
  Private ReadOnly m_handlers As New Dictionary(Of String, List(Of [Delegate]))
  Private ReadOnly m_registrations As New Dictionary(Of String, List(Of KeyValuePair(Of Object, String)))

  ''' <summary>Setters whose value another interface reads.</summary>
  Private Shared ReadOnly Aliases As New Dictionary(Of String, String) From {
    {"IATC.ReturnPot", "IATC.ReturnPotNo"}, {"IATC2.ToolCarrierStatus", "ITools2.CarrierStatus"},
    {"IATC2.ToolLifeStatus", "ITools2.Status"}, {"IATC2.ToolKind", "ITools2.ToolKind"}}

  ''' <summary>Quantities whose Changed event goes by another name.</summary>
  Private Shared ReadOnly EventNames As New Dictionary(Of String, String) From {
    {"ITools.Status", "ITools.ToolLifeStatusChanged"},
    {"ITools.CutterRCompOffset", "ITools.CutterRadiusCompensationOffsetChanged"},
    {"ITools.CurrentCutterRCompOffsetNumber", "ITools.CurrentCutterRadiusCompensationOffsetNumberChanged"},
    {"IVariables.CommonVariableValue", "IVariables.CommonVariableChanged"}}

  Public Function Invoke(ByVal method As MethodInfo, ByVal args() As Object) As Object
    Dim area As String = method.DeclaringType.Name & "."
    Dim name As String = method.Name
    If name = "get_Connected" Then Return True
    If name.StartsWith("add_") OrElse name.StartsWith("remove_") Then
      Subscribe(area & name.Substring(name.IndexOf("_"c) + 1), CType(args(0), [Delegate]), name.StartsWith("add_"))
      Return Nothing
    End If
    If name.EndsWith("Registration") Then
      Dim kind As String = name.Replace("ChangeEventRegistration", "").Replace("ChangeRegistration", "").Replace("EventRegistration", "")
      Register(area & kind & "Changed", args(0), CStr(args(1)), CType(args(2), EventRegistrationEnum))
      Return Nothing
    End If

    Dim parameters() As ParameterInfo = method.GetParameters()
    Dim unitIndex As Integer = Array.FindIndex(parameters, Function(p) p.ParameterType Is GetType(DataUnitEnum))
    Dim factor As Double = If(unitIndex >= 0 AndAlso CType(args(unitIndex), DataUnitEnum) = DataUnitEnum.Unit_Inch, InchInMm, 1)
    Dim verb As String = {"Get", "Is", "Set", "Add", "Cal"}.FirstOrDefault(Function(v) name.StartsWith(v))
    Dim quantity As String = If(verb Is Nothing, Nothing, area & name.Substring(verb.Length))
    If quantity IsNot Nothing AndAlso Aliases.ContainsKey(quantity) Then quantity = Aliases(quantity)
    Dim valueIndex As Integer = -1
    If verb IsNot Nothing AndAlso verb <> "Get" AndAlso verb <> "Is" Then
      ' The value is the argument named as one (an enum only where no other is), else the last.
      Dim named() As ParameterInfo = parameters.Where(Function(p) p.Name.EndsWith("Value")).OrderBy(Function(p) p.ParameterType.IsEnum).ToArray()
      valueIndex = If(named.Length > 0, named(0).Position, Array.FindLastIndex(parameters, Function(p) p.Position <> unitIndex AndAlso Not p.IsOptional))
    End If
    Dim indexes As List(Of Object) = Enumerable.Range(0, args.Length).Where(Function(i) i <> unitIndex AndAlso i <> valueIndex AndAlso Not parameters(i).IsOptional).Select(Function(i) args(i)).ToList()

    Select Case area & name
      Case "IATC.RegisterToolPot"
        Dim attribute As ToolAttributeEnum = If(args.Length > 2, CType(args(2), ToolAttributeEnum), ToolAttributeEnum.None)
        Write("IATC.PotTool", IndexKey({args(0)}), New ToolProperty With {.intToolNo = CInt(args(1)), .strToolKind = attribute.ToString()}, 1, False)
        Write("ITools.PotNo", IndexKey({args(1)}), args(0), 1, False)
      Case "IATC.UnRegisterToolPot"
        Write("IATC.PotTool", IndexKey({args(0)}), Nothing, 1, False)
      Case "IATC.CancelTool"
        Write("IATC.NextTool", "", Nothing, 1, False)
      Case "IATC2.RegisterToolPot", "IATC2.UnRegisterToolPot"
        ' (pot, group, serial, dummy, name) or (tool, pot, group, serial, dummy, name); (pot, tool, random).
        Dim register As Boolean = name.StartsWith("Register")
        Dim first As Integer = If(register, args.Length - 5, 0)
        Dim pot As String = IndexKey({args(first)})
        Dim tool As Object = If(register, If(first > 0, args(0), Nothing), args(1))
        Write("ITools2.GroupNo", pot, If(register, args(first + 1), Nothing), 1, False)
        Write("ITools2.SerialNo", pot, If(register, args(first + 2), Nothing), 1, False)
        Write("ITools2.ToolName", pot, If(register, args(first + 4), Nothing), 1, False)
        Write("ITools2.ToolNo", pot, If(register, tool, Nothing), 1, False)
        If tool IsNot Nothing Then Write("ITools2.PotNo", IndexKey({tool}), If(register, args(first), Nothing), 1, False)
      Case "IProgram.SelectMainProgram", "IProgram.CancelMainProgram"
        Write("IProgram.ActiveProgramFileName", "", If(args.Length > 0, args(0), Nothing), 1, False)
        Write("IProgram.ActiveProgramName", "", If(args.Length > 2, args(2), Nothing), 1, False)
      Case "IMOPTool.Delete"
        Write("IMOPTool.ToolDataNumber", IndexKey(args), Nothing, 1, False)
      Case "ITools.SetStatus"
        ' blnOK restores the tool's initial life status.
        If CBool(args(1)) Then Write("ITools.Status", IndexKey({args(0)}), ToolLifeStatusEnum.OK, 1, False)
        Return Nothing
      Case "IProgram.GetRunningProgram"
        args(2) = Read("IProgram.ReadPoint", "", 1, GetType(Integer))
        args(3) = Read("IProgram.ExecutePoint", "", 1, GetType(Integer))
        Return Read("IProgram.RunningProgram", "", 1, method.ReturnType)
      Case Else
        If name = "GetCount" Then Return Count(area, IndexKey(args))
        If (verb = "Get" OrElse verb = "Is") AndAlso parameters.Length >= 2 AndAlso parameters(0).Name.Contains("From") AndAlso parameters(1).Name.Contains("To") Then
          Return ReadRange(method, quantity.TrimEnd("s"c), CInt(args(0)), CInt(args(1)), indexes.Skip(2), factor)
        End If
        If verb = "Get" OrElse verb = "Is" Then Return Read(quantity, IndexKey(indexes), factor, method.ReturnType)
        If verb IsNot Nothing Then
          Write(quantity, IndexKey(indexes), args(valueIndex), factor, verb = "Add")
          Return Nothing
        End If
    End Select

    Dim operation As String = area & name & " " & String.Join(" ", args)
    Console.WriteLine(operation)
    Append("IOperationHistory.OperationHistory", New COperation With {.Data = operation, .Date = Now.ToString("yyyy/MM/dd"), .Time = Now.ToString("HH:mm:ss")})
    Return ConvertTo(Nothing, method.ReturnType)
  End Function

  ''' <summary>
  ''' The operator's input: "Interface.Quantity [index ...] = value", for instance
  ''' "IMachine.ExecutionMode = 2". A class value gives its constructor's arguments split by ';',
  ''' or its fields as "Name=value;Name=value"; an array its items split by ';'.
  ''' </summary>
  Public Sub Input(ByVal line As String)
    Dim parts() As String = line.Split({"="c}, 2)
    Dim names() As String = parts(0).Split({" "c}, StringSplitOptions.RemoveEmptyEntries)
    If parts.Length < 2 OrElse names.Length = 0 Then
      Console.WriteLine("Input as: Interface.Quantity [index ...] = value")
      Return
    End If
    Write(names(0), IndexKey(names.Skip(1)), parts(1).Trim(), 1, False)
  End Sub

  Private Function Read(ByVal quantity As String, ByVal indexes As String, ByVal factor As Double, ByVal type As Type) As Object
    Dim value As Object = Nothing
    SyncLock m_lock
      m_values.TryGetValue(quantity & "|" & indexes, value)
    End SyncLock
    If type Is GetType(Double) Then Return CDbl(ConvertTo(value, type)) / factor
    Return ConvertTo(value, type)
  End Function

  ''' <summary>The values stored from index first to last, each with the other indexes after it.</summary>
  Private Function ReadRange(ByVal method As MethodInfo, ByVal quantity As String, ByVal first As Integer, ByVal last As Integer, ByVal others As IEnumerable(Of Object), ByVal factor As Double) As Object
    Dim one As MethodInfo = method.DeclaringType.GetMethods().FirstOrDefault(Function(m) m.Name.TrimEnd("s"c) = method.Name.TrimEnd("s"c) AndAlso m.ReturnType IsNot method.ReturnType)
    Dim itemType As Type = If(method.ReturnType.IsArray, method.ReturnType.GetElementType(), If(one IsNot Nothing, one.ReturnType, GetType(Object)))
    Dim items As New ArrayList()
    For i As Integer = first To last
      items.Add(Read(quantity, IndexKey({CObj(i)}.Concat(others)), factor, itemType))
    Next
    Return If(method.ReturnType.IsArray, items.ToArray(itemType), CObj(items))
  End Function

  Private Sub Write(ByVal quantity As String, ByVal indexes As String, ByVal value As Object, ByVal factor As Double, ByVal add As Boolean)
    If TypeOf value Is Double Then value = CDbl(value) * factor
    SyncLock m_lock
      Dim old As Object = Nothing
      If add AndAlso m_values.TryGetValue(quantity & "|" & indexes, old) Then
        value = Convert.ChangeType(CDbl(ConvertTo(old, GetType(Double))) + CDbl(value), value.GetType(), CultureInfo.InvariantCulture)
      End If
      m_values(quantity & "|" & indexes) = value
    End SyncLock
    If quantity = "IMachine.CurrentAlarm" AndAlso value IsNot Nothing AndAlso value.ToString() <> "" Then
      Dim alarm As CCurrentAlarm = CType(ConvertTo(value, GetType(CCurrentAlarm)), CCurrentAlarm)
      Append("IAlarmHistory.Alarm", New CAlarm With {.Number = alarm.AlarmNumber.ToString(), .Code = alarm.AlarmCode, .Message = alarm.AlarmMessage, .Object = alarm.ObjectNumber, .Date = Now.ToString("yyyy/MM/dd"), .Time = Now.ToString("HH:mm:ss")})
    End If
    Changed(quantity, indexes)
  End Sub

  Private Sub Append(ByVal quantity As String, ByVal record As Object)
    SyncLock m_lock
      m_values(quantity & "|" & Count(quantity.Substring(0, quantity.IndexOf("."c) + 1), "").ToString()) = record
    End SyncLock
  End Sub

  ''' <summary>The records of an area under these last indexes: entries with one index more.</summary>
  Private Function Count(ByVal area As String, ByVal indexes As String) As Integer
    Dim wanted As Integer = If(indexes = "", 0, indexes.Split(","c).Length) + 1
    SyncLock m_lock
      Return m_values.Where(Function(v) v.Value IsNot Nothing AndAlso v.Key.StartsWith(area)).Select(Function(v) v.Key.Substring(v.Key.IndexOf("|"c) + 1)).
        Count(Function(k) k.Split(","c).Length = wanted AndAlso k <> "" AndAlso (indexes = "" OrElse k.EndsWith("," & indexes)))
    End SyncLock
  End Function

  ''' <summary>
  ''' Raises quantity's Changed event once for each distinct key registered on these indexes, to
  ''' every handler, with the value in the key's unit. A handler that fails is dropped. IO changes
  ''' go to the Input or Output event that their first index names.
  ''' </summary>
  Private Sub Changed(ByVal quantity As String, ByVal indexes As String)
    Dim eventName As String = If(EventNames.ContainsKey(quantity), EventNames(quantity), quantity & "Changed")
    Dim eventIndexes As String = indexes
    If quantity.StartsWith("IIO.") Then
      Dim io() As String = indexes.Split({","c}, 2)
      eventName = "IIO." & CType(CInt(io(0)), IOTypeEnum).ToString() & quantity.Substring(4) & "Changed"
      eventIndexes = io(1)
    End If
    Dim keys() As Object
    Dim handlers() As [Delegate]
    SyncLock m_lock
      If Not m_registrations.ContainsKey(eventName) OrElse Not m_handlers.ContainsKey(eventName) Then Return
      keys = m_registrations(eventName).Select(Function(r) r.Key).Where(Function(k) KeyIndexes(k) = eventIndexes).Distinct().ToArray()
      handlers = m_handlers(eventName).ToArray()
    End SyncLock
    For Each key As Object In keys
      Dim unit As PropertyInfo = key.GetType().GetProperty("DataUnit")
      Dim factor As Double = If(unit IsNot Nothing AndAlso CInt(unit.GetValue(key)) = DataUnitEnum.Unit_Inch, InchInMm, 1)
      For Each handler As [Delegate] In handlers
        Try
          Dim invoke As MethodInfo = handler.GetType().GetMethod("Invoke")
          invoke.Invoke(handler, {key, Read(quantity, indexes, factor, invoke.GetParameters()(1).ParameterType)})
        Catch ex As Exception
          Console.WriteLine("{0}: dropped a handler - {1}", eventName, ex.Message)
          Subscribe(eventName, handler, False)
        End Try
      Next
    Next
  End Sub

  Private Sub Subscribe(ByVal eventName As String, ByVal handler As [Delegate], ByVal add As Boolean)
    SyncLock m_lock
      If Not m_handlers.ContainsKey(eventName) Then m_handlers(eventName) = New List(Of [Delegate])
      If Not add Then
        m_handlers(eventName).Remove(handler)
      ElseIf Not m_handlers(eventName).Contains(handler) Then
        m_handlers(eventName).Add(handler)
      End If
    End SyncLock
  End Sub

  Private Sub Register(ByVal eventName As String, ByVal key As Object, ByVal clientId As String, ByVal registration As EventRegistrationEnum)
    SyncLock m_lock
      If Not m_registrations.ContainsKey(eventName) Then m_registrations(eventName) = New List(Of KeyValuePair(Of Object, String))
      Dim entry As New KeyValuePair(Of Object, String)(key, clientId)
      Select Case registration
        Case EventRegistrationEnum.add
          If Not m_registrations(eventName).Contains(entry) Then m_registrations(eventName).Add(entry)
        Case EventRegistrationEnum.remove
          m_registrations(eventName).Remove(entry)
        Case EventRegistrationEnum.removeAll
          m_registrations(eventName).RemoveAll(Function(r) r.Value = clientId)
      End Select
    End SyncLock
  End Sub

  ''' <summary>A key's own fields, but for its unit and scanning interval, are its indexes.</summary>
  Private Shared Function KeyIndexes(ByVal key As Object) As String
    Return IndexKey(key.GetType().GetProperties().Where(Function(p) p.Name <> "DataUnit" AndAlso p.Name <> "ScanningInterval").OrderBy(Function(p) p.MetadataToken).Select(Function(p) p.GetValue(key)))
  End Function

  Private Shared Function IndexKey(ByVal values As IEnumerable(Of Object)) As String
    Return String.Join(",", values.Select(Function(v) If(TypeOf v Is [Enum], CLng(v).ToString(), Convert.ToString(v, CultureInfo.InvariantCulture))))
  End Function

  Private Shared Function ConvertTo(ByVal value As Object, ByVal type As Type) As Object
    If value Is Nothing OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso type IsNot GetType(String)) Then
      Return If(type.IsValueType AndAlso type IsNot GetType(Void), Activator.CreateInstance(type), Nothing)
    End If
    If type.IsInstanceOfType(value) Then Return value
    If type.IsEnum Then Return If(TypeOf value Is String, [Enum].Parse(type, CStr(value)), [Enum].ToObject(type, value))
    If TypeOf value Is String AndAlso type.IsArray Then
      Dim items() As String = CStr(value).Split(";"c)
      Dim result As Array = Array.CreateInstance(type.GetElementType(), items.Length)
      For i As Integer = 0 To items.Length - 1
        result.SetValue(ConvertTo(items(i), type.GetElementType()), i)
      Next
      Return result
    End If
    If TypeOf value Is String AndAlso Not GetType(IConvertible).IsAssignableFrom(type) Then
      Dim parts() As String = CStr(value).Split(";"c)
      If parts.All(Function(p) p.Contains("=")) Then
        Dim record As Object = Activator.CreateInstance(type)
        Dim fields As New List(Of MemberInfo)
        Dim values As New List(Of Object)
        For Each part As String In parts
          Dim pair() As String = part.Split({"="c}, 2)
          Dim field As FieldInfo = type.GetField(pair(0).Trim())
          Dim prop As PropertyInfo = type.GetProperty(pair(0).Trim())
          If field IsNot Nothing Then fields.Add(field) : values.Add(ConvertTo(pair(1), field.FieldType))
          If prop IsNot Nothing Then prop.SetValue(record, ConvertTo(pair(1), prop.PropertyType))
        Next
        ' Fields are filled in one call, which also serves a structure (passed here as a copy).
        Return Runtime.Serialization.FormatterServices.PopulateObjectMembers(record, fields.ToArray(), values.ToArray())
      End If
      Dim ctor As ConstructorInfo = type.GetConstructors().First(Function(c) c.GetParameters().Length = parts.Length)
      Return ctor.Invoke(ctor.GetParameters().Select(Function(p) ConvertTo(parts(p.Position), p.ParameterType)).ToArray())
    End If
    Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
  End Function
End Class
