' Declares the per-pot tool data contract: three numbered sets of length and cutter-radius
' offsets, one set of wear offsets, tool register fields, and pot and tool counts. Most
' length-like values follow one pattern keyed by pot number. There is a Get for one pot, a Get
' overload over a from/to pot index range, and Add and Set writers. Each of these takes a
' DataUnitEnum, so the unit is chosen on every call rather than stored. A separate change delegate
' under Tools2.ToolLife carries a Key and the current value as Double.
Namespace Tools2
    ''' <summary>
    ''' Almost every member identifies a tool by pot number. GetPotNo is the one lookup from tool
    ''' number back to pot, and the utilities region reports the tool and pot counts.
    ''' </summary>
    Public Interface ITools2

#Region "ToolOffset"

        ' G52到G54 長度刀具補正1
        Function GetToolLengthOffset1(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' This is the range overload. It takes from and to pot indexes instead of one pot number
        ''' and returns an untyped ArrayList, so the caller must cast each element back.
        ''' </summary>
        Function GetToolLengthOffset1(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        ''' <summary>
        ''' Writers take the value and its DataUnitEnum together. The same number therefore stands
        ''' for a different length depending on the unit passed with it.
        ''' </summary>
        Sub AddToolLengthOffset1(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ''' <summary>
        ''' A Cal writer appears only in the three tool length offset groups. The cutter radius,
        ''' wear, diameter and nose groups declare only Add and Set.
        ''' </summary>
        Sub CalToolLengthOffset1(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolLengthOffset1(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 刀徑刀具補正1
        Function GetCutterRCompOffset1(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Cutter radius offsets use the same range shape as length offsets, so results again
        ''' arrive as an ArrayList needing casts.
        ''' </summary>
        Function GetCutterRCompOffset1(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddCutterRCompOffset1(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ''' <summary>
        ''' This group has no Cal writer, unlike length offset 1 just above.
        ''' </summary>
        Sub SetCutterRCompOffset1(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 刀具長度磨耗補正1
        Function GetToolLengthWearOffset(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Wear offsets exist only once. Sets 2 and 3 below declare length and radius offsets but
        ''' no wear members.
        ''' </summary>
        Function GetToolLengthWearOffset(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddToolLengthWearOffset(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolLengthWearOffset(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 刀具半徑磨耗補正1
        Function GetCutterRCompWearOffset(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        Function GetCutterRCompWearOffset(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        ''' <summary>
        ''' The wear writer takes a unit in the same way as the offset writers.
        ''' </summary>
        Sub AddCutterRCompWearOffset(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetCutterRCompWearOffset(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 長度刀具補正2
        Function GetToolLengthOffset2(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Set 2 mirrors set 1 member for member, apart from the wear groups. A signature change to
        ''' one set leaves the sets asymmetric unless it is repeated in the others.
        ''' </summary>
        Function GetToolLengthOffset2(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddToolLengthOffset2(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ''' <summary>
        ''' Set 2 keeps the Cal writer for length offsets.
        ''' </summary>
        Sub CalToolLengthOffset2(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolLengthOffset2(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 刀徑刀具補正2
        Function GetCutterRCompOffset2(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Range read for cutter radius set 2, returned as an ArrayList.
        ''' </summary>
        Function GetCutterRCompOffset2(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddCutterRCompOffset2(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetCutterRCompOffset2(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 長度刀具補正3
        Function GetToolLengthOffset3(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Set 3 repeats the set 2 shape: length offsets with Cal, and radius offsets without it.
        ''' </summary>
        Function GetToolLengthOffset3(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddToolLengthOffset3(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ''' <summary>
        ''' This is the last Cal writer among the tool members.
        ''' </summary>
        Sub CalToolLengthOffset3(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolLengthOffset3(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' G52到G54 刀徑刀具補正3
        Function GetCutterRCompOffset3(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Range read for cutter radius set 3, returned as an ArrayList.
        ''' </summary>
        Function GetCutterRCompOffset3(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddCutterRCompOffset3(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetCutterRCompOffset3(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
#End Region

#Region "Tool register"

        ' 刀具金剛石的類型
        Function GetToolKind(ByVal intPotNo As Integer) As String
        ' 刀具徑
        Function GetToolDiameter(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Tool diameter follows the four-member offset pattern without a Cal writer.
        ''' </summary>
        Function GetToolDiameter(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddToolDiameter(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolDiameter(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' 刀尖半徑
        Function GetToolNoseDiameter(ByVal intPotNo As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As Double
        ''' <summary>
        ''' Range read of the nose value, returned as an untyped ArrayList like the other ranges.
        ''' </summary>
        Function GetToolNoseDiameter(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum) As ArrayList
        Sub AddToolNoseDiameter(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        Sub SetToolNoseDiameter(ByVal intPotNo As Integer, ByVal dblValue As Double, ByVal enDataUnit As Lorvelio.CMEBTAPI.Enumerations.DataUnitEnum)
        ' 刀尖角度
        Function GetToolAngle(ByVal intPotNo As Integer) As Double
        ''' <summary>
        ''' Angle members take no DataUnitEnum, so the angle unit is not chosen per call the way
        ''' length units are.
        ''' </summary>
        Function GetToolAngle(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer) As ArrayList
        Sub AddToolAngle(ByVal intPotNo As Integer, ByVal dblValue As Double)
        ''' <summary>
        ''' Set replaces the angle for one pot and likewise takes no unit argument.
        ''' </summary>
        Sub SetToolAngle(ByVal intPotNo As Integer, ByVal dblValue As Double)
        ' 刀具編號
        Function GetToolNo(ByVal intPotNo As Integer) As Integer
        ''' <summary>
        ''' This is the inverse of GetToolNo: it maps a tool number to its pot number. It is the way
        ''' to reach the pot-keyed members when only the tool number is known.
        ''' </summary>
        Function GetPotNo(ByVal intToolNo As Integer) As Integer
        ' 刀具序號
        Function GetSerialNo(ByVal intPotNo As Integer) As Integer
        ' 刀具狀態
        Function GetStatus(ByVal intPotNo As Integer) As Lorvelio.CMEBTAPI.Enumerations.ToolLifeStatusEnum
        ' Pot 狀態
        Function GetCarrierStatus(ByVal intPotNo As Integer) As Lorvelio.CMEBTAPI.Enumerations.CarrierStatusEnum
        ' 刀具實際壽命(使用時間)
        Function GetToolLife(ByVal intPotNo As Integer) As Integer
        ''' <summary>
        ''' Tool life is read and written as a whole Integer with no unit argument.
        ''' </summary>
        Sub SetToolLife(ByVal intPotNo As Integer, ByVal intValue As Integer)
        ' 刀具壽命餘額
        Function GetToolLifeRemaining(ByVal intPotNo As Integer) As Integer
        ''' <summary>
        ''' Remaining life has a setter, but GetToolLifeRemainingTimeSecond just above it has none.
        ''' </summary>
        Sub SetToolLifeRemaining(ByVal intPotNo As Integer, ByVal intValue As Integer)
        ' 刀具壽命餘額時間
        Function GetToolLifeRemainingTimeSecond(ByVal intPotNo As Integer) As Integer
        ' G代碼是否激活 (壽命管理)
        Function IsStandardTool(ByVal intPotNo As Integer) As Boolean
        ''' <summary>
        ''' This is a Boolean read/write pair keyed by pot, like the adjustment-tool and in-use
        ''' pairs further down.
        ''' </summary>
        Sub SetStandardTool(ByVal intPotNo As Integer, ByVal blnValue As Boolean)
        ' 是否是切削工具
        Function GetToolType(ByVal intPotNo As Integer) As Lorvelio.CMEBTAPI.Enumerations.ToolTypeEnum
        ''' <summary>
        ''' Range read of tool types. The range result is an ArrayList, so elements must be cast by
        ''' the caller, unlike the enum-typed single read.
        ''' </summary>
        Function GetToolType(ByVal intFromPotIndex As Integer, ByVal intToPotIndex As Integer) As ArrayList
        ''' <summary>
        ''' Tool type has no range writer, so setting several pots takes one call per pot.
        ''' </summary>
        Sub SetToolType(ByVal intPotNo As Integer, ByVal enValue As Lorvelio.CMEBTAPI.Enumerations.ToolTypeEnum)
        ' 壽命管理的模式
        Function GetMode(ByVal intPotNo As Integer) As Lorvelio.CMEBTAPI.Enumerations.ToolLifeModeEnum
        ''' <summary>
        ''' The mode is written with the same enum type that GetMode returns.
        ''' </summary>
        Sub SetMode(ByVal intPotNo As Integer, ByVal enValue As Lorvelio.CMEBTAPI.Enumerations.ToolLifeModeEnum)
        ' 調整用刀具的有效無效
        Function IsAdjustmentTool(ByVal intPotNo As Integer) As Boolean
        ''' <summary>
        ''' This flag is both readable and writable per pot.
        ''' </summary>
        Sub SetAdjustmentTool(ByVal intPotNo As Integer, ByVal blnValue As Boolean)
        ' 刀具分組
        Function GetGroupNo(ByVal intPotNo As Integer) As String
        ' 刀具名
        Function GetToolName(ByVal intPotNo As Integer) As String
        ' 使用中的刀具
        Function IsToolInUse(ByVal intPotNo As Integer) As Boolean
        ''' <summary>
        ''' This is the last writable pair. The kind, serial, status, pot status, group and name
        ''' members above it expose only reads, and GetGroupNo returns a String.
        ''' </summary>
        Sub SetToolInUse(ByVal intPotNo As Integer, ByVal blnValue As Boolean)

#End Region

#Region "utilities"
        ' 最大刀具數 
        Function GetMaxTools() As Integer
        ' 最大Pot數 
        Function GetMaxPots() As Integer

#End Region

    End Interface
End Namespace

Namespace Tools2.ToolLife
    ''' <summary>
    ''' Tool life change callback: it receives the Key of what changed and its value as Double. The
    ''' same signature is declared again for common variables, work counters and zero offsets, each
    ''' in its own namespace.
    ''' </summary>
    Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
