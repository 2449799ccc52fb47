''' <summary>
''' Exposes the tool table of a connected NC as a thin wrapper over the ITools2 interface that it
''' takes from the connection engine. Each tool method forwards its arguments to the same-named
''' ITools2 call. Length-type values (CutterRComp offsets, tool length offsets, diameters, nose
''' diameters) are sent with the unit held in DataUnit. Angles, tool life, modes, types and flags
''' are sent without one. Reads come in two forms: one pot returning a single value, or a pot range
''' returning an ArrayList. No tool data is held locally; each tool method goes to the remote
''' interface.
''' </summary>
Public Class CTools2
    Inherits CBase
    Implements IDisposable

    ''' <summary>
    ''' Kept from the constructor; only its iTools2 member is used by this class.
    ''' </summary>
    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    ''' <summary>
    ''' Fetched once in the constructor, and every tool method reuses this same reference for the
    ''' life of the object.
    ''' </summary>
    Private m_ITools2 As Tools2.ITools2
    ''' <summary>
    ''' Starts as Unit_mm and is read at each length call. Changing DataUnit therefore affects only
    ''' calls made after the change, not values already returned.
    ''' </summary>
    Private m_enDataUnit As Enumerations.DataUnitEnum = Enumerations.DataUnitEnum.Unit_mm
    Private m_strClientId As String = Guid.NewGuid.ToString()

    Public Sub New(ByVal machConn As CMachineConnection)
        ' A connection that is not yet connected is rejected before any field is set, so no
        ' instance is built on an unconnected connection. A Nothing machConn fails here with a
        ' NullReferenceException.
        If (Not machConn.Connected) Then Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        ' If this is called more than once, the last call will determine which connection is being used.
        m_ConnectionEngine = machConn.validatedConnectionEngine
        m_ITools2 = m_ConnectionEngine.iTools2
    End Sub

    ''' <summary>
    ''' Follows the standard dispose pattern: the Boolean overload does the work, then finalization
    ''' is suppressed for this object.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        System.GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Setting the flag is its only effect. No connection or remote resource is released, and no
    ''' other member of the class reads the flag.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposed Then
            If disposing Then
                disposed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Pot number and value pass straight through with no range check here, together with the
    ''' current DataUnit. An out-of-range pot is therefore handled or rejected by ITools2.
    ''' </summary>
    Public Sub AddCutterRCompOffset1(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddCutterRCompOffset1(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddCutterRCompOffset2(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddCutterRCompOffset2(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddCutterRCompOffset3(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddCutterRCompOffset3(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddCutterRCompWearOffset(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddCutterRCompWearOffset(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    ''' <summary>
    ''' Angle calls are the one geometric group sent without DataUnit. AddToolAngle(2, 5.0) sends
    ''' 5.0 as given, whatever DataUnit holds.
    ''' </summary>
    Public Sub AddToolAngle(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolAngle(intToolPotNo, dblValue)
    End Sub
    ''' <summary>
    ''' Unlike the angle, the diameter carries DataUnit. With the default, AddToolDiameter(2, 0.5)
    ''' passes 2, 0.5 and Unit_mm.
    ''' </summary>
    Public Sub AddToolDiameter(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolDiameter(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    Public Sub AddToolLengthOffset1(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolLengthOffset1(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddToolLengthOffset2(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolLengthOffset2(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddToolLengthOffset3(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolLengthOffset3(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub AddToolLengthWearOffset(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolLengthWearOffset(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    Public Sub AddToolNoseDiameter(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.AddToolNoseDiameter(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    ' The following method will capture "current machine position" of the requested axis (in the machine interpreter axis index) and store the offset value in the tools dialog.
    Public Sub CalToolLengthOffset1(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.CalToolLengthOffset1(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    ''' <summary>
    ''' CalToolLengthOffset2 and 3 repeat the first one's pattern for the second and third offsets,
    ''' sending dblValue with DataUnit. None of the Cal methods returns a result, so read the stored
    ''' value back with the matching Get.
    ''' </summary>
    Public Sub CalToolLengthOffset2(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.CalToolLengthOffset2(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub CalToolLengthOffset3(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.CalToolLengthOffset3(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    ''' <summary>
    ''' Carrier status, group number, mode, serial number, status and kind are returned as ITools2
    ''' gives them, with no unit involved.
    ''' </summary>
    Public Function GetCarrierStatus(ByVal intToolPotNo As Integer) As Enumerations.CarrierStatusEnum
        Return m_ITools2.GetCarrierStatus(intToolPotNo)
    End Function

    ''' <summary>
    ''' The CutterRComp offsets 1, 2 and 3 and the wear offset each have a single-pot read and a
    ''' range read, and both pass DataUnit.
    ''' </summary>
    Public Function GetCutterRCompOffset1(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetCutterRCompOffset1(intToolPotNo, m_enDataUnit)
    End Function
    ''' <summary>
    ''' Range overloads take from and to indexes. This wrapper adds no bounds check or conversion,
    ''' so the ArrayList comes back as ITools2 builds it.
    ''' </summary>
    Public Function GetCutterRCompOffset1(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetCutterRCompOffset1(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetCutterRCompOffset2(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetCutterRCompOffset2(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetCutterRCompOffset2(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetCutterRCompOffset2(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetCutterRCompOffset3(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetCutterRCompOffset3(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetCutterRCompOffset3(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetCutterRCompOffset3(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetCutterRCompWearOffset(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetCutterRCompWearOffset(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetCutterRCompWearOffset(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetCutterRCompWearOffset(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function

    Public Function GetGroupNo(ByVal intToolPotNo As Integer) As String
        Return m_ITools2.GetGroupNo(intToolPotNo)
    End Function

    Public Function GetMaxPots() As Integer
        Return m_ITools2.GetMaxPots
    End Function
    Public Function GetMode(ByVal intToolPotNo As Integer) As Enumerations.ToolLifeModeEnum
        Return m_ITools2.GetMode(intToolPotNo)
    End Function
    Public Function GetSerialNo(ByVal intToolPotNo As Integer) As Integer
        Return m_ITools2.GetSerialNo(intToolPotNo)
    End Function
    Public Function GetStatus(ByVal intToolPotNo As Integer) As Enumerations.ToolLifeStatusEnum
        Return m_ITools2.GetStatus(intToolPotNo)
    End Function
    Public Function GetToolAngle(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolAngle(intToolPotNo)
    End Function
    ''' <summary>
    ''' The angle range read, like the single angle read, omits DataUnit.
    ''' </summary>
    Public Function GetToolAngle(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolAngle(intFromToolPotIndex, intToToolPotIndex)
    End Function
    Public Function GetToolDiameter(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolDiameter(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolDiameter(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolDiameter(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetToolKind(ByVal intToolPotNo As Integer) As String
        Return m_ITools2.GetToolKind(intToolPotNo)
    End Function
    Public Function GetMaxTools() As Integer
        Return m_ITools2.GetMaxTools
    End Function
    Public Function GetToolLengthOffset1(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolLengthOffset1(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolLengthOffset1(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolLengthOffset1(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetToolLengthOffset2(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolLengthOffset2(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolLengthOffset2(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolLengthOffset2(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetToolLengthOffset3(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolLengthOffset3(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolLengthOffset3(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolLengthOffset3(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    Public Function GetToolLengthWearOffset(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolLengthWearOffset(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolLengthWearOffset(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolLengthWearOffset(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function

    ''' <summary>
    ''' Tool-life reads and writes use Integer values and carry no DataUnit.
    ''' </summary>
    Public Function GetToolLife(ByVal intToolPotNo As Integer) As Integer
        Return m_ITools2.GetToolLife(intToolPotNo)
    End Function
    Public Function GetToolLifeRemaining(ByVal intToolPotNo As Integer) As Integer
        Return m_ITools2.GetToolLifeRemaining(intToolPotNo)
    End Function
    Public Function GetToolLifeRemainingTimeSecond(ByVal intToolPotNo As Integer) As Integer
        Return m_ITools2.GetToolLifeRemainingTimeSecond(intToolPotNo)
    End Function
    Public Function GetToolName(ByVal intToolPotNo As Integer) As String
        Return m_ITools2.GetToolName(intToolPotNo)
    End Function

    Public Function GetToolNo(ByVal intPotNo As Integer) As String
        ' CType converts whatever GetToolNo returns into a String. For example, an Integer 12
        ' becomes "12".
        Return CType(m_ITools2.GetToolNo(intPotNo), String)
    End Function
    Public Function GetToolNoseDiameter(ByVal intToolPotNo As Integer) As Double
        Return m_ITools2.GetToolNoseDiameter(intToolPotNo, m_enDataUnit)
    End Function
    Public Function GetToolNoseDiameter(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolNoseDiameter(intFromToolPotIndex, intToToolPotIndex, m_enDataUnit)
    End Function
    ''' <summary>
    ''' Takes a tool number rather than a pot number, the opposite direction to GetToolNo, and
    ''' converts the result to String with CType in the same way.
    ''' </summary>
    Public Function GetPotNo(ByVal intToolNo As Integer) As String
        Return CType(m_ITools2.GetPotNo(intToolNo), String)
    End Function
    ''' <summary>
    ''' Tool type is an enumeration and carries no unit. The range overload returns the types for a
    ''' span of pots as an ArrayList.
    ''' </summary>
    Public Function GetToolType(ByVal intToolPotNo As Integer) As Enumerations.ToolTypeEnum
        Return m_ITools2.GetToolType(intToolPotNo)
    End Function
    Public Function GetToolType(ByVal intFromToolPotIndex As Integer, ByVal intToToolPotIndex As Integer) As ArrayList
        Return m_ITools2.GetToolType(intFromToolPotIndex, intToToolPotIndex)
    End Function
    Public Function IsAdjustmentTool(ByVal intToolPotNo As Integer) As Boolean
        Return m_ITools2.IsAdjustmentTool(intToolPotNo)
    End Function
    Public Function IsStandardTool(ByVal intToolPotNo As Integer) As Boolean
        Return m_ITools2.IsStandardTool(intToolPotNo)
    End Function
    Public Function IsToolInUse(ByVal intToolPotNo As Integer) As Boolean
        Return m_ITools2.IsToolInUse(intToolPotNo)
    End Function
    ''' <summary>
    ''' The adjustment, standard and in-use flags each have a matching Is reader. Their setters send
    ''' the Boolean as given, with no DataUnit.
    ''' </summary>
    Public Sub SetAdjustmentTool(ByVal intToolPotNo As Integer, ByVal blnValue As Boolean)
        m_ITools2.SetAdjustmentTool(intToolPotNo, blnValue)
    End Sub
    Public Sub SetCutterRCompOffset1(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetCutterRCompOffset1(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetCutterRCompOffset2(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetCutterRCompOffset2(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetCutterRCompOffset3(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetCutterRCompOffset3(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetCutterRCompWearOffset(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetCutterRCompWearOffset(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    ''' <summary>
    ''' Setting DataUnit only changes the local field. It affects every later length read and write
    ''' on this instance but sends nothing itself, so values already stored by the NC are untouched
    ''' by this setter.
    ''' </summary>
    Public Property DataUnit() As Enumerations.DataUnitEnum
        Get
            Return m_enDataUnit
        End Get
        Set(ByVal Value As Enumerations.DataUnitEnum)
            m_enDataUnit = Value
        End Set
    End Property
    ''' <summary>
    ''' Mode takes a ToolLifeModeEnum value and is sent without a unit, mirroring GetMode.
    ''' </summary>
    Public Sub SetMode(ByVal intToolPotNo As Integer, ByVal enValue As Enumerations.ToolLifeModeEnum)
        m_ITools2.SetMode(intToolPotNo, enValue)
    End Sub
    Public Sub SetStandardTool(ByVal intToolPotNo As Integer, ByVal blnValue As Boolean)
        m_ITools2.SetStandardTool(intToolPotNo, blnValue)
    End Sub

    Public Sub SetToolAngle(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolAngle(intToolPotNo, dblValue)
    End Sub

    Public Sub SetToolDiameter(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolDiameter(intToolPotNo, dblValue, m_enDataUnit)
    End Sub

    Public Sub SetToolInUse(ByVal intToolPotNo As Integer, ByVal blnValue As Boolean)
        m_ITools2.SetToolInUse(intToolPotNo, blnValue)
    End Sub

    Public Sub SetToolLengthOffset1(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolLengthOffset1(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetToolLengthOffset2(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolLengthOffset2(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetToolLengthOffset3(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolLengthOffset3(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    Public Sub SetToolLengthWearOffset(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolLengthWearOffset(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    ''' <summary>
    ''' SetToolLife and SetToolLifeRemaining send Integer values with no unit. A value read with the
    ''' matching Get can be written back unchanged.
    ''' </summary>
    Public Sub SetToolLife(ByVal intToolPotNo As Integer, ByVal intValue As Integer)
        m_ITools2.SetToolLife(intToolPotNo, intValue)
    End Sub
    Public Sub SetToolLifeRemaining(ByVal intToolPotNo As Integer, ByVal intValue As Integer)
        m_ITools2.SetToolLifeRemaining(intToolPotNo, intValue)
    End Sub
    Public Sub SetToolNoseDiameter(ByVal intToolPotNo As Integer, ByVal dblValue As Double)
        m_ITools2.SetToolNoseDiameter(intToolPotNo, dblValue, m_enDataUnit)
    End Sub
    ''' <summary>
    ''' Mirrors GetToolType: the enumeration value goes through as given.
    ''' </summary>
    Public Sub SetToolType(ByVal intToolPotNo As Integer, ByVal enValue As Enumerations.ToolTypeEnum)
        m_ITools2.SetToolType(intToolPotNo, enValue)
    End Sub

End Class
