' Build emits one type deriving from ServiceObject that implements each given interface and its
' inherited interfaces, each once. Every interface method becomes a private explicit override
' named after the interface's full name. It passes its own interface method, loaded through a
' metadata token, to Dispatch, so MachineState sees the interface member rather than the emitted
' one.
Imports System.Reflection
Imports System.Reflection.Emit

''' <summary>
''' The one remote object of the stand-in: a MarshalByRefObject that never expires and hands every
''' call of every interface it implements to the machine state.
''' </summary>
Public MustInherit Class ServiceObject
  Inherits MarshalByRefObject

  Public Shared State As New MachineState()

  Public Overrides Function InitializeLifetimeService() As Object
    Return Nothing
  End Function

  Protected Function Dispatch(ByVal method As MethodBase, ByVal args() As Object) As Object
    Return State.Invoke(CType(method, MethodInfo), args)
  End Function
End Class

''' <summary>
''' Builds, at start, the type that implements the given interfaces on ServiceObject: each member
''' packs its arguments, calls Dispatch, copies ByRef arguments back and returns the result.
''' </summary>
Public Module ServiceTypeBuilder
  Public Function Build(ByVal interfaces As IEnumerable(Of Type)) As Type
    Dim asm As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(New AssemblyName("ControllerService.Members"), AssemblyBuilderAccess.Run)
    Dim tb As TypeBuilder = asm.DefineDynamicModule("Members").DefineType("ControllerService.MachineService", TypeAttributes.Public, GetType(ServiceObject))
    Dim dispatch As MethodInfo = GetType(ServiceObject).GetMethod("Dispatch", BindingFlags.NonPublic Or BindingFlags.Instance)
    Dim fromHandle As MethodInfo = GetType(MethodBase).GetMethod("GetMethodFromHandle", {GetType(RuntimeMethodHandle)})
    For Each iface As Type In interfaces.SelectMany(Function(t) {t}.Concat(t.GetInterfaces())).Distinct()
      tb.AddInterfaceImplementation(iface)
      For Each m As MethodInfo In iface.GetMethods()
        Dim types() As Type = m.GetParameters().Select(Function(p) p.ParameterType).ToArray()
        Dim mb As MethodBuilder = tb.DefineMethod(iface.FullName & "." & m.Name, MethodAttributes.Private Or MethodAttributes.Virtual Or MethodAttributes.Final Or MethodAttributes.HideBySig Or MethodAttributes.NewSlot, m.ReturnType, types)
        Dim il As ILGenerator = mb.GetILGenerator()
        Dim args As LocalBuilder = il.DeclareLocal(GetType(Object()))
        il.Emit(OpCodes.Ldc_I4, types.Length)
        il.Emit(OpCodes.Newarr, GetType(Object))
        il.Emit(OpCodes.Stloc, args)
        For i As Integer = 0 To types.Length - 1
          Dim t As Type = If(types(i).IsByRef, types(i).GetElementType(), types(i))
          il.Emit(OpCodes.Ldloc, args)
          il.Emit(OpCodes.Ldc_I4, i)
          il.Emit(OpCodes.Ldarg, i + 1)
          If types(i).IsByRef Then il.Emit(OpCodes.Ldobj, t)
          If t.IsValueType Then il.Emit(OpCodes.Box, t)
          il.Emit(OpCodes.Stelem_Ref)
        Next
        il.Emit(OpCodes.Ldarg_0)
        il.Emit(OpCodes.Ldtoken, m)
        il.Emit(OpCodes.Call, fromHandle)
        il.Emit(OpCodes.Ldloc, args)
        il.Emit(OpCodes.Call, dispatch)
        For i As Integer = 0 To types.Length - 1
          If types(i).IsByRef Then
            il.Emit(OpCodes.Ldarg, i + 1)
            il.Emit(OpCodes.Ldloc, args)
            il.Emit(OpCodes.Ldc_I4, i)
            il.Emit(OpCodes.Ldelem_Ref)
            il.Emit(OpCodes.Unbox_Any, types(i).GetElementType())
            il.Emit(OpCodes.Stobj, types(i).GetElementType())
          End If
        Next
        If m.ReturnType Is GetType(Void) Then
          il.Emit(OpCodes.Pop)
        Else
          il.Emit(OpCodes.Unbox_Any, m.ReturnType)
        End If
        il.Emit(OpCodes.Ret)
        tb.DefineMethodOverride(mb, m)
      Next
    Next
    Return tb.CreateType()
  End Function
End Module
