Imports Lorvelio.CMEBTAPI.Enumerations

Namespace ATC2
    ''' <summary>
    ''' ATC2 Class Interface
    ''' </summary>
    Public Interface IATC2

        ''' <summary>
        ''' Registers the tool to be attached to a spindle.
        ''' - You can specify the tool by name using <paramref name="intToolNo">intToolNo</paramref> as argument
        '''   or by tool product number using the<paramref name="intToolPotNo">  intToolPotNo </paramref>
        '''   tool pot argument.
        ''' </summary>
        ''' <param name="intPotNo">The pot number where the tool is assigned. If you want to specify the tool by name, set this to 0, and specify the tool name with Tool name argument.</param>
        ''' <param name="intGroupNo">The tool group number for the tool to be assigned</param>
        ''' <param name="intSerialNo">The serial number for the tool to be assigned</param>
        ''' <param name="blnDummyTool">(Optional) A boolean specifying the tool to be assigned is a dummy tool</param>
        ''' <param name="strToolName">(Optional) A string indicating the tool name.</param>
        Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intGroupNo As Integer, ByVal intSerialNo As Integer, Optional ByVal blnDummyTool As Boolean = False, Optional ByVal strToolName As String = "")

        ''' <summary>
        ''' Registers the tool to be attached to a spindle.
        ''' - You can specify the tool by name using <paramref name="intToolNo">intToolNo</paramref> as argument
        '''   or by tool product number using the<paramref name="intToolPotNo">  intToolPotNo </paramref>
        '''   tool pot argument.
        ''' </summary>
        ''' <param name="intToolNo">The number for the tool to be registered</param>
        ''' <param name="intPotNo">The pot number where the tool is assigned. If you want to specify the tool by name, set this to 0, and specify the tool name with Tool name argument.</param>
        ''' <param name="intGroupNo">The tool group number for the tool to be assigned</param>
        ''' <param name="intSerialNo">The serial number for the tool to be assigned</param>
        ''' <param name="blnDummyTool">(Optional) A boolean specifying the tool to be assigned is a dummy tool</param>
        ''' <param name="strToolName">(Optional) A string indicating the tool name.</param>
        Sub RegisterToolPot(ByVal intToolNo As Integer, ByVal intPotNo As Integer, ByVal intGroupNo As Integer, ByVal intSerialNo As Integer, Optional ByVal blnDummyTool As Boolean = False, Optional ByVal strToolName As String = "")

        ''' <summary>
        ''' Sets the transport status of the indicated tool pot in the actual magazine.
        ''' </summary>
        ''' <param name="intToolPotNo">Tool pot number for the tool to be attached (not register number)</param>
        ''' <param name="enCarrierStatus">Specifies the required transport status for the tool</param>
        Sub SetToolCarrierStatus(ByVal intToolPotNo As Integer, ByVal enCarrierStatus As Enumerations.CarrierStatusEnum)


        ''' <summary>
        ''' Sets the type of the indicated tool in the actual magazine.
        ''' The tool life management mode must be TimeSpare or CountSpare.
        ''' </summary>
        ''' <param name="intToolPotNo">as Tool pot number for the tool to be attached (not register number)</param>
        ''' <param name="enToolKind">Tool type</param>
        Sub SetToolKind(ByVal intToolPotNo As Integer, ByVal enToolKind As Enumerations.ToolKind2Enum)


        ''' <summary>
        ''' Sets the tool life status for the magazine or stock tool. Hence, the tool life management mode must be time spare or count spare.
        ''' </summary>
        ''' <param name="intToolPotNo">Tool pot number for the tool to be attached (not register number)</param>
        ''' <param name="enToolLifeStatus">Tool life status</param>
        Sub SetToolLifeStatus(ByVal intToolPotNo As Integer, ByVal enToolLifeStatus As Enumerations.ToolLifeStatusEnum)

        ''' <summary>
        ''' Unregisters all tools currently indicated in the tool pot in the actual magazine.
        ''' </summary>
        ''' <param name="intPotNo">The pot number of the magazine to be unloaded (Tool name must not specify same, mid-mount, tool).</param>
        ''' <param name="intToolNo">The tool management number (Specify either 'PotNo' or 'ToolNo (Mid-mount tool name), for registration to the NC.)' (</param>
        ''' <param name="blnATCRandom">ATC Random Flag</param>
        Sub UnRegisterToolPot(ByVal intPotNo As Integer, Optional ByVal intToolNo As Integer = 0, Optional ByVal blnATCRandom As Boolean = False)

    End Interface

End Namespace
