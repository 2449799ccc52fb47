' Exposes workpiece counters selected by WorkpieceCounterEnum and zero offsets addressed by offset
' index and axis. Each has Get, Set and Add members. Zero offsets also have a Cal writer and take
' a unit on every call, while counters are plain Integers without units.
Namespace Workpiece
    Public Interface IWorkpiece

#Region "WCounter Operations"

        ''' <summary>
        ''' The counter is chosen by enum value rather than by index, and no range read exists for
        ''' counters.
        ''' </summary>
        Function GetWorkpieceCounter(ByVal enValue As Lorvelio.CMEBTAPI.Enumerations.WorkpieceCounterEnum) As Integer
        Sub SetWorkpieceCounter(ByVal enValue As Lorvelio.CMEBTAPI.Enumerations.WorkpieceCounterEnum, ByVal intValue As Integer)
        Sub AddWorkpieceCounter(ByVal enValue As Lorvelio.CMEBTAPI.Enumerations.WorkpieceCounterEnum, ByVal intValue As Integer)

#End Region


#Region "Zero Offset Operations"

        Function GetZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Lorvelio.CMEBTAPI.Enumerations.AxisIndexEnum, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Range read for one axis across offset indexes intFromIndex to intToIndex. Reading every
        ''' axis takes one call per AxisIndexEnum value.
        ''' </summary>
        Function GetZeroOffsets(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enAxisIndex As Lorvelio.CMEBTAPI.Enumerations.AxisIndexEnum, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double()
        Sub AddZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Lorvelio.CMEBTAPI.Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ''' <summary>
        ''' As with tool length offsets, zero offsets have a Cal writer beside Add and Set.
        ''' </summary>
        Sub CalZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Lorvelio.CMEBTAPI.Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetZeroOffset(ByVal intWorkpieceOffsetIndex As Integer, ByVal enAxisIndex As Lorvelio.CMEBTAPI.Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Function GetCurrentZeroOffsetNumber() As Integer
        ''' <summary>
        ''' Together with GetCurrentZeroOffsetNumber, this reports the figures a caller has when
        ''' choosing intWorkpieceOffsetIndex.
        ''' </summary>
        Function GetMaxZeroOffset() As Integer

#End Region


    End Interface
End Namespace
Namespace Workpiece.WorkCounter
    ''' <summary>
    ''' Work counter changes arrive with currentValue as Double, although counter reads and writes
    ''' use Integer.
    ''' </summary>
    Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
Namespace Workpiece.ZeroOffset
    ''' <summary>
    ''' Zero offset changes use the same Key and Double callback shape.
    ''' </summary>
    Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
