Imports System.Globalization
Imports System.Reflection
Imports Lorvelio.CMEBTAPI.Enumerations

''' <summary>
''' The machine behind the stand-in: one keyed store for every member. A member's interface, its
''' name without Get/Set/Add/Cal, and its index arguments make the key, so what a Set, Add or Cal
''' writes, the Get reads back. Lengths are kept in millimetres and converted by the DataUnit
''' argument. A write raises the matching Changed event for each key registered on it. Any other
''' call is an operation of the machine, kept in order.
''' </summary>
Public Class MachineState
  Private Const InchInMm As Double = 25.4
  Private ReadOnly m_lock As New Object
  Private ReadOnly m_values As New Dictionary(Of String, Object)
  Private ReadOnly m_handlers As New Dictionary(Of String, List(Of [Delegate]))
  Private ReadOnly m_registrations As New Dictionary(Of String, List(Of KeyValuePair(Of Object, String)))
  Public ReadOnly Operations As New List(Of String)

  Public Function Invoke(ByVal method As MethodInfo, ByVal args() As Object) As Object
    Dim area As String = method.DeclaringType.Name & "."
    Dim name As String = method.Name
    If name = "get_Connected" Then Return True
    If name.StartsWith("add_") OrElse name.StartsWith("remove_") Then
      Subscribe(area & name.Substring(name.IndexOf("_"c) + 1), CType(args(0), [Delegate]), name.StartsWith("add_"))
      Return Nothing
    End If
    If name.EndsWith("ChangeRegistration") Then
      Register(area & name.Replace("ChangeRegistration", "Changed"), args(0), CStr(args(1)), CType(args(2), EventRegistrationEnum))
      Return Nothing
    End If

    Dim parameters() As ParameterInfo = method.GetParameters()
    Dim unitIndex As Integer = Array.FindIndex(parameters, Function(p) p.ParameterType Is GetType(DataUnitEnum))
    Dim factor As Double = If(unitIndex >= 0 AndAlso CType(args(unitIndex), DataUnitEnum) = DataUnitEnum.Unit_Inch, InchInMm, 1)
    Dim verb As String = {"Get", "Set", "Add", "Cal"}.FirstOrDefault(Function(v) name.StartsWith(v))
    Dim valueIndex As Integer = If(verb Is Nothing OrElse verb = "Get", -1, Array.FindLastIndex(parameters, Function(p) p.Position <> unitIndex))
    Dim indexes As String = IndexKey(Enumerable.Range(0, args.Length).Where(Function(i) i <> unitIndex AndAlso i <> valueIndex).Select(Function(i) args(i)))
    If verb = "Get" Then
      Return Read(area & name.Substring(3), indexes, factor, method.ReturnType)
    ElseIf verb IsNot Nothing Then
      Write(area & name.Substring(3), indexes, args(valueIndex), factor, verb = "Add")
      Return Nothing
    End If

    Dim operation As String = area & name & " " & IndexKey(args)
    Console.WriteLine(operation)
    SyncLock m_lock
      Operations.Add(operation)
    End SyncLock
    Return ConvertTo(Nothing, method.ReturnType)
  End Function

  ''' <summary>
  ''' The operator's input: "Interface.Quantity [index ...] = value", for instance
  ''' "IMachine.ExecutionMode = 2". A class value gives its constructor's arguments split by ';'.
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

  Private Sub Write(ByVal quantity As String, ByVal indexes As String, ByVal value As Object, ByVal factor As Double, ByVal add As Boolean)
    If TypeOf value Is Double Then value = CDbl(value) * factor
    SyncLock m_lock
      Dim old As Object = Nothing
      If add AndAlso m_values.TryGetValue(quantity & "|" & indexes, old) Then
        value = Convert.ChangeType(CDbl(ConvertTo(old, GetType(Double))) + CDbl(value), value.GetType(), CultureInfo.InvariantCulture)
      End If
      m_values(quantity & "|" & indexes) = value
    End SyncLock
    Changed(quantity, indexes)
  End Sub

  ''' <summary>
  ''' Raises quantity's Changed event once for each distinct key registered on these indexes, to
  ''' every handler, with the value in the key's unit. A handler that fails is dropped.
  ''' </summary>
  Private Sub Changed(ByVal quantity As String, ByVal indexes As String)
    Dim eventName As String = quantity & "Changed"
    Dim keys() As Object
    Dim handlers() As [Delegate]
    SyncLock m_lock
      If Not m_registrations.ContainsKey(eventName) OrElse Not m_handlers.ContainsKey(eventName) Then Return
      keys = m_registrations(eventName).Select(Function(r) r.Key).Where(Function(k) KeyIndexes(k) = indexes).Distinct().ToArray()
      handlers = m_handlers(eventName).ToArray()
    End SyncLock
    For Each key As Object In keys
      Dim unit As PropertyInfo = key.GetType().GetProperty("DataUnit")
      Dim factor As Double = If(unit IsNot Nothing AndAlso CType(unit.GetValue(key), DataUnitEnum) = DataUnitEnum.Unit_Inch, InchInMm, 1)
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
    If TypeOf value Is String AndAlso Not GetType(IConvertible).IsAssignableFrom(type) Then
      Dim parts() As String = CStr(value).Split(";"c)
      Dim ctor As ConstructorInfo = type.GetConstructors().First(Function(c) c.GetParameters().Length = parts.Length)
      Return ctor.Invoke(ctor.GetParameters().Select(Function(p) ConvertTo(parts(p.Position), p.ParameterType)).ToArray())
    End If
    Return Convert.ChangeType(value, type, CultureInfo.InvariantCulture)
  End Function
End Class
