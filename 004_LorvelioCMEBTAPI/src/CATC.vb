Option Explicit On
Option Strict On
Imports Lorvelio.CMEBTAPI.ATC
Imports System.Runtime.InteropServices
Imports Lorvelio.CMEBTAPI.Enumerations

#Region "Class CATC"
''' -----------------------------------------------------------------------------
''' Class	 : CATC
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents accessing ATC settings
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CATC
    Inherits CBase
    Implements IDisposable

    Private disposed As Boolean = False

    'Variables
    Private m_IATC As IATC
    Private m_enDataUnit As DataUnitEnum
    Private m_strClientId As String = Guid.NewGuid.ToString
    Private m_ConnectionEngine As CConnectionEngine

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the ATC
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)
        'Initialize dataunit setting
        m_enDataUnit = DataUnitEnum.Unit_mm

        'check if connected to OSP
        If Not machConn.Connected Then
            ' Only the data unit has been set when this throws. No engine or IATC reference is
            ' obtained for an unconnected NC.
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        'Get ATC object
        m_IATC = m_ConnectionEngine.iATC
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Handles object disposal
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Same pattern as the other access classes: the flag is set once, and later calls do
        ' nothing more.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Disposes object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' No reference is released here. m_IATC stays usable after Dispose.
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets magazine coordinate value of specific magazine
    ''' </summary>
    '''
    ''' <param name="intMagazineNo"> Adjustment target magazine number</param>
    '''
    ''' <returns>Scale bar magazine coordinate value</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMagazinePosition(ByVal intMagazineNo As Integer) As Integer
        ' No data unit is passed, so the position comes back as an Integer in the unit used by
        ' IATC.
        Return m_IATC.GetMagazinePosition(intMagazineNo)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets starting and ending pot numbers in specific magazine
    ''' </summary>
    '''
    ''' <param name="intMagazineNo"> Adjustment target magazine number</param>
    '''
    ''' <returns>Last magazine pot number</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMagazineProperty(ByVal intMagazineNo As Integer) As Structures.MagazineProperty
        Dim MagazinePropertyOrig As Structures.MagazineProperty
        Dim MagazinePropertyConv As Structures.MagazineProperty

        ' MagazineProperty is a value type: the fields of the uninitialised local below are
        ' assigned without New. The returned value is therefore a separate copy.
        MagazinePropertyOrig = m_IATC.GetMagazineProperty(intMagazineNo)

        ' Copy Elements
        MagazinePropertyConv.EndingPotNumber = MagazinePropertyOrig.EndingPotNumber
        ' Only the three pot fields are copied. Any other field of MagazineProperty is left at its
        ' default in the result.
        MagazinePropertyConv.PotPerMagazine = MagazinePropertyOrig.PotPerMagazine
        MagazinePropertyConv.StartingPotNumber = MagazinePropertyOrig.StartingPotNumber

        ' Return result
        Return MagazinePropertyConv
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets tool specified with NEXTn
    ''' </summary>
    '''
    ''' <returns>Command tool number</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetNextTool() As String
        ' Tool numbers are read back as String but written as Integer (SetActualTool,
        ' RegisterToolPot). A value read here must be parsed before it is sent back.
        Return m_IATC.GetNextTool
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets Pot number of tool returned by RTNn instructions.
    ''' </summary>
    '''
    ''' <returns>Return Pot number</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetReturnPotNo() As Integer
        Return m_IATC.GetReturnPotNo
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets tool number of the tool returned by RTNn instructions.
    ''' </summary>
    '''
    ''' <returns>Return tool number</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetReturnTool() As String
        Return m_IATC.GetReturnTool
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets tool number for the tool that is currently controlled by the NC.
    ''' </summary>
    '''
    ''' <returns>Actual tool number</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetActualTool() As String
        Return m_IATC.GetActualTool
    End Function

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets tool number and type of the tool in the Pot specified.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. The Pot number that will be read.</param>
    '''
    ''' <returns>Tool property and type</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetPotTool(ByVal intPotNo As Integer) As Structures.ToolProperty
        Dim ToolPropertyOrig As Structures.ToolProperty
        Dim ToolPropertyConv As Structures.ToolProperty

        ' ToolProperty is filled the same way as MagazineProperty above, as a value-type copy.
        ToolPropertyOrig = m_IATC.GetPotTool(intPotNo)

        ' Copy Elements
        ToolPropertyConv.intToolNo = ToolPropertyOrig.intToolNo
        ' Only tool number and kind are copied. Other fields of ToolProperty keep their defaults
        ' in the result.
        ToolPropertyConv.strToolKind = ToolPropertyOrig.strToolKind

        ' Return result
        Return ToolPropertyConv
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets ATC type setting.
    ''' </summary>
    '''
    ''' <returns>ATC type</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetATCType() As ATCTypeEnum
        ' A value the NC returns that has no ATCTypeEnum member still comes back, holding that raw
        ' number.
        Return m_IATC.GetATCType
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets information on a heavy tool.
    ''' </summary>
    '''
    ''' <returns>Heavy tool info</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetHeavyToolMemo() As String
        Return m_IATC.GetHeavyToolMemo
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets information on a large tool.
    ''' </summary>
    '''
    ''' <returns>Large tool info</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetLargeToolMemo() As String
        Return m_IATC.GetLargeToolMemo
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets maximum value of number of magazines per ATC.
    ''' </summary>
    '''
    ''' <returns>Maximum number of magazines per ATC</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMaxMagazines() As Integer
        Return m_IATC.GetMaxMagazines
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets maximum value for the number of ATC pots.
    ''' </summary>
    '''
    ''' <returns>Maximum number of ATC pots</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMaxPots() As Integer
        Return m_IATC.GetMaxPots
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets information on a heavy tool.
    ''' </summary>
    '''
    ''' <param name="strValue">Input. Heavy tool number (Up to 6 digits may be set.)</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetHeavyToolMemo(ByVal strValue As String)
        ' The text is passed unchanged. The six-digit limit in the summary is not enforced on this
        ' side.
        m_IATC.SetHeavyToolMemo(strValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets information on a large tool.
    ''' </summary>
    '''
    ''' <param name="strValue">Input. Large tool number (Up to 6 digits may be set.)</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetLargeToolMemo(ByVal strValue As String)
        ' The text is passed unchanged. The six-digit limit is left to the NC.
        m_IATC.SetLargeToolMemo(strValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets magazine type.
    ''' </summary>
    '''
    ''' <returns>Magazine type</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMagazineType() As MagazineTypeEnum

        Return m_IATC.GetMagazineType

    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Cancels tool returned using the RTNn instruction.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub CancelTool()
        m_IATC.CancelTool()
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Registers a tool mounted on the spindle or waiting in the pot to the ATC tool mana. table.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number that will be registered.</param>
    ''' <param name="intToolNo">Input. Tool No. that will be registered.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intToolNo As Integer)
        ' This overload sends no attribute, so the attribute choice stays with IATC. Use the
        ' three-argument form to set one explicitly.
        m_IATC.RegisterToolPot(intPotNo, intToolNo)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Registers a tool mounted on the spindle or waiting in the pot to the ATC tool mana. table.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number that will be registered.</param>
    ''' <param name="intToolNo">Input. Tool No. that will be registered.</param>
    ''' <param name="enToolAttribute">Input. Tool Attribute. (S: Swap, F: Fixed,
    ''' L: Single Large, D: Joint Large, 2: Double Arm, and 3: Triple Arm.)</param>
    ''' -----------------------------------------------------------------------------
    Public Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intToolNo As Integer, ByVal enToolAttribute As ToolAttributeEnum)
        ' The attribute enum is passed as is, with no mapping to another type.
        m_IATC.RegisterToolPot(intPotNo, intToolNo, enToolAttribute)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Changes Currently controlled tool to replacement tool.
    ''' </summary>
    '''
    ''' <param name="intToolNo">Input. Replacement tool No.</param>
    ''' <param name="enToolAttribute">Input. Tool attribute. (S: Swap, F: Fixed,
    ''' L: Single Large, D: Joint Large, 2: Double Arm, and 3: Triple Arm.)
    ''' If you omit this parameter, the old attribute under which the changed-before
    ''' tool was registered is set.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetActualTool(ByVal intToolNo As Integer, Optional ByVal enToolAttribute As ToolAttributeEnum = Enumerations.ToolAttributeEnum.None)
        ' The Optional default None is compiled into each calling assembly. Changing it here only
        ' affects callers that are rebuilt.
        m_IATC.SetActualTool(intToolNo, enToolAttribute)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Specifies next tool
    ''' </summary>
    '''
    ''' <param name="intToolNo">Input. Next tool No.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetNextTool(ByVal intToolNo As Integer)
        m_IATC.SetNextTool(intToolNo)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets the Pot number of tool returned by the RTNn instruction.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number of returned tool</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetReturnPot(ByVal intPotNo As Integer)
        ' The pot number goes to IATC unchecked. Valid pots depend on GetMaxPots and the magazine
        ' properties.
        m_IATC.SetReturnPot(intPotNo)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Deregisters tool mounted on the spindle or waiting in the pot from the ATC tool management table.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number that will be deregistered.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub UnRegisterToolPot(ByVal intPotNo As Integer)
        ' The tool is identified by pot only. No tool number is sent with this call.
        m_IATC.UnRegisterToolPot(intPotNo)
    End Sub

End Class
#End Region
#Region "Class CATC2"
''' -----------------------------------------------------------------------------
''' Class	 : CATC2
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents accessing ATC settings for 640M and 640T endmills systems
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CATC2
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False

    'Variables
    Private m_IATC2 As ATC2.IATC2
    Private m_enDataUnit As DataUnitEnum
    Private m_strClientId As String = Guid.NewGuid.ToString

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the ATC
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)
        'Initialize dataunit setting
        m_enDataUnit = DataUnitEnum.Unit_mm

        'check if connected to OSP
        If Not machConn.Connected Then
            ' Thrown before the engine is fetched. m_IATC2 stays Nothing only when construction
            ' fails, and then no instance exists.
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If


        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        'Get NsATC object
        m_IATC2 = m_ConnectionEngine.iATC2

    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Handles object disposal
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Disposes object
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                ' Only the flag is set. m_IATC2 is still reachable after Dispose.
                Me.disposed = True
            End If
        End If
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Registers a tool that is mounted in the tool pot number specified.
    '''     This method is used when registering a tool mounted in the non-linear and
    '''     linear magazine pot.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number that will be registered to the ATC Tool Management Table.</param>
    ''' <param name="intGroupNo">Input. Group number.</param>
    ''' <param name="intSerialNo">Input. Serial number.</param>
    ''' <param name="blnDummyTool">Input. Enable or disable for a tool mounted in the spindle
    ''' without a registered tool pot number. False for real tool. True for dummy tool.</param>
    ''' <param name="strToolName">Input. Tool Name.(Limit to 32 characters.)</param>
    ''' -----------------------------------------------------------------------------
    Public Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intGroupNo As Integer, ByVal intSerialNo As Integer, Optional ByVal blnDummyTool As Boolean = False, Optional ByVal strToolName As String = "")
        ' Three integers bind to this overload. A fourth Integer cannot convert to Boolean under
        ' Option Strict, so it selects the rotating-pot overload below. For example, (5, 2, 1)
        ' means pot 5, group 2, serial 1, while (5, 2, 1, 3) means tool 5, pot 2, group 1, serial
        ' 3.
        m_IATC2.RegisterToolPot(intPotNo, intGroupNo, intSerialNo, blnDummyTool, strToolName)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Registers a tool that is mounted in the tool pot number specified.
    '''     This method is used when registering a tool mounted in the rotating pot.
    ''' </summary>
    '''
    ''' <param name="intToolNo">Input. Tool number.</param>
    ''' <param name="intPotNo">Input. Pot number that will be registered to the ATC Tool Management Table.</param>
    ''' <param name="intGroupNo">Input. Group number.</param>
    ''' <param name="intSerialNo">Input. Serial number.</param>
    ''' <param name="blnDummyTool">Input. Enable or disable for a tool mounted in the spindle
    ''' without a registered tool pot number. False for real tool. True for dummy tool.</param>
    ''' <param name="strToolName">Input. Tool Name.(Limit to 32 characters.)</param>
    ''' -----------------------------------------------------------------------------
    Public Sub RegisterToolPot(ByVal intToolNo As Integer, ByVal intPotNo As Integer, ByVal intGroupNo As Integer, ByVal intSerialNo As Integer, Optional ByVal blnDummyTool As Boolean = False, Optional ByVal strToolName As String = "")
        ' Optional defaults (False, empty name) are compiled into callers. The 32-character name
        ' limit is not checked here.
        m_IATC2.RegisterToolPot(intToolNo, intPotNo, intGroupNo, intSerialNo, blnDummyTool, strToolName)
    End Sub

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets the tool carrier status.
    ''' </summary>
    '''
    ''' <param name="intToolPotNo">Input. Pot number.</param>
    ''' <param name="enCarrierStatus">Input. Tool carrier status.
    ''' OK: No fault detected.
    ''' NG: Fault due to jamming in the tool pot or tool pot misalignment.
    ''' UK: The system does not identify the tool.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetToolCarrierStatus(ByVal intToolPotNo As Integer, ByVal enCarrierStatus As CarrierStatusEnum)
        ' The status enum is forwarded unchanged. OK, NG and UK reach the NC as their numeric
        ' values.
        m_IATC2.SetToolCarrierStatus(intToolPotNo, enCarrierStatus)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets the attribute for the tool registered to the tool pot.
    ''' </summary>
    '''
    ''' <param name="intToolPotNo">Input. Pot number.</param>
    ''' <param name="enToolKind">Input. Tool attribute.
    ''' S: Swap tool.
    ''' F: Fixed tool.
    ''' L: Single large tool.
    ''' D: Joint large tool.
    ''' 2: Double arm tool.
    ''' 3: Triple arm tool.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetToolKind(ByVal intToolPotNo As Integer, ByVal enToolKind As ToolKind2Enum)
        ' ToolKind2Enum is forwarded without conversion, unlike the life-status call below.
        m_IATC2.SetToolKind(intToolPotNo, enToolKind)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets the tool life status.
    ''' </summary>
    '''
    ''' <param name="intToolPotNo">Input. Pot number.</param>
    ''' <param name="enToolLifeStatus">Input. Tool life status.
    ''' Untrackable Tool
    ''' Single Tool bit
    ''' Multi-Tooth Tool (End of visual life)
    ''' Multi-Tooth Tool (End of measured life)
    ''' Worn tool 
    ''' Missing Tooth
    ''' Shipment Preparation field will be left intentionally blank for future Brakage detection feature
    ''' Tool Life Reset field will be left intentionally blank for future features.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetToolLifeStatus(ByVal intToolPotNo As Integer, ByVal enToolLifeStatus As ToolLifeStatus2Enum)
        ' CType between two enums maps by underlying number, not by name. Each ToolLifeStatus2Enum
        ' member must keep the same value as its ToolLifeStatusEnum counterpart, or the NC
        ' receives a different status.
        m_IATC2.SetToolLifeStatus(intToolPotNo, CType(enToolLifeStatus, ToolLifeStatusEnum))
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Deregisters Tool Pot numbers in the ATC Tool Management Table.
    ''' </summary>
    '''
    ''' <param name="intPotNo">Input. Pot number that will be registered.</param>
    ''' <param name="intToolNo">Input. Tool Number that will be registered.</param>
    ''' <param name="blnATCRandom">Input. RandomATC Enable/Disable.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub UnRegisterToolPot(ByVal intPotNo As Integer, Optional ByVal intToolNo As Integer = 0, Optional ByVal blnATCRandom As Boolean = False)
        ' Defaults 0 and False are compiled into callers. Passing only a pot sends tool 0 with
        ' random ATC disabled.
        m_IATC2.UnRegisterToolPot(intPotNo, intToolNo, blnATCRandom)
    End Sub

End Class
#End Region
