Imports Lorvelio.CMEBTAPI.Structures
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace ATC
#Region "  IATC  "
    ''' <summary>
    ''' ATC Class Interface
    ''' </summary>
    Public Interface IATC

        ''' <summary>
        ''' Returns the current tool number of the main spindle (i.e. the tool currently registered to the  NC. spindle.
        ''' </summary>
        Function GetActualTool() As String

        ''' <summary>
        ''' Returns whether the ATC Type is Fixed Address or Random Address.
        ''' </summary>
        Function GetATCType() As ATCTypeEnum

        ''' <summary>
        ''' Returns the registration number for the tool last set as a 'heavy' tool. 
        ''' </summary>
        Function GetHeavyToolMemo() As String

        ''' <summary>
        ''' Returns the registration number for the tool last set as a 'large tool'. 
        ''' </summary>
        Function GetLargeToolMemo() As String


        ''' <summary>
        ''' Returns the magazine position for the tool ID specified. If the tool corresponding to the tool ID is not found in the magazine
        ''' an EbtapiException will be thrown.
        ''' </summary>
        Function GetMagazinePosition(ByVal intMagazineNo As Integer) As Integer

        ''' <summary>
        ''' Returns the property of the magazine specified. The MagazineNo used must be a valid MagazineNo (between 1 and the value
        ''' returned by GetMaxMagazines().
        ''' </summary>
        Function GetMagazineProperty(ByVal intMagazineNo As Integer) As MagazineProperty

        ''' <summary>
        ''' Returns if the torusl equipped in the ATC are registed to a single magazine or registered to multiple magazines. 
        ''' NOTE: MultiMagazine is only available for certian Thinc models. Standard Magazine is available for all.
        ''' Multi-magazines designates when the tool information is registered in multiple magazines in addtion to registration to one magazine.   
        ''' Toolno = A can be registered in Magazine 0 and also Magazine 1: This type applies to most ATC's.
        ''' Toolno = A can only be registered in Magazine 0: This type applies to Lathe ATC cases.
        ''' Multiple magazine arrangement case:  Even when Tno=A cannot be registered in Magazine 1, this type applies when Tno= B is registered in Magazine 0 and when Tno= B is registered in  Magazine 1. 
        ''' </summary>
        Function GetMagazineType() As MagazineTypeEnum


        ''' <summary>    
        ''' Method used to get the maximum number of magazines the NC machine supports. 
        ''' </summary>
        Function GetMaxMagazines() As Integer


        ''' <summary>
        ''' Returns the maximum number of pots supported by the software configured machine.
        ''' If there is no ATC on the machine, 0 is returned.
        ''' </summary>
        Function GetMaxPots() As Integer


        ''' <summary>
        ''' Method returns the next tool to be used next
        ''' </summary>
        Function GetNextTool() As String

        ''' <summary>
        ''' Returns the the tool that was placed back into the magazine, or Nothing if no tool change has been performed.
        ''' </summary>
        Function GetPotTool(ByVal intPotNo As Integer) As ToolProperty

        ''' <summary>
        ''' Returns the pot number to which the tool was returned, or 0 if no tool change has been performed.
        ''' </summary>
        Function GetReturnPotNo() As Integer


        ''' <summary>
        ''' Returns the tool number of the tool last removed from the main spindle. Returns Nothing if no tool change has been performed.
        ''' </summary>
        Function GetReturnTool() As String


        ''' <summary>
        ''' This method allows you to specify the registration number for a tool to be set as a 'heavy' tool.
        ''' - When no memo is required, set this to 'Nothing'.
        ''' </summary>
        Sub SetHeavyToolMemo(ByVal strValue As String)


        ''' <summary>
        ''' This method allows you to specify the registration number for a tool to be set as a 'large tool'. Toolno is limited to 4-digit (max. 9999). 
        ''' - When no memo is required, set this to 'Nothing'.
        ''' </summary>
        Sub SetLargeToolMemo(ByVal strValue As String)


        ''' <summary>
        ''' Cancels the tool change processing currently executed by this class.
        ''' When a tool change is being performed, the interrupt operation is the same as [ReturnTool
        ''' Once tool  is executed, the tool return execution is performed automatically and you  process ends.
        ''' Once you have returned the current tool to the magazine, or if the tool change was cancelled before  execution, this action has no effect.
        ''' </summary>
        Sub CancelTool()


        ''' <summary>
        ''' Registers the tool to be attached to a spindle using its registered number on the NC. The tool number on the NC is
        ''' used in instances where there are tool names with duplicate. To specify the tool by name, set  <paramref
        ''' name="intToolNo">ToolNo</paramref> to 0 to indicate that it is not used, and specify the tool name using the 
        ''' element <paramref name="strToolName">ToolName</paramref>.
        ''' </summary>
        ''' <param name="intPotNo">The pot number to which the tool is assigned. To register a tool to a pot in the magazine by using the tool name, set 
        ''' <paramref name="intToolNo">ToolNo</paramref> to    '0' to indicate that it is not used, and specify the tool name using the element 
        ''' <paramref name="strToolName">ToolName</paramref>.</param>
        ''' <param name="intToolNo">The  for the tool to be registered to a pot in the magazine.</param>
        Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intToolNo As Integer)

        ''' <summary>
        ''' Registers the tool to be attached to a spindle using its registered number on the NC. The tool number on the NC is
        ''' used in instances where there are tool names with duplicate. To specify the tool by name, set  <paramref
        ''' name="intToolNo">ToolNo</paramref> to 0 to indicate that it is not used, and specify the tool name using the 
        ''' element <paramref name="strToolName">ToolName</paramref>.
        ''' </summary>
        ''' <param name="intPotNo">The pot number to which the tool is assigned. To register a tool to a pot in the magazine by using the tool name, set 
        ''' <paramref name="intToolNo">ToolNo</paramref> to    '0' to indicate that it is not used, and specify the tool name using the element 
        ''' <paramref name="strToolName">ToolName</paramref>.</param>
        ''' <param name="intToolNo">The  for the tool to be registered to a pot in the magazine.</param>
        Sub RegisterToolPot(ByVal intPotNo As Integer, ByVal intToolNo As Integer, ByVal enToolAttribute As Enumerations.ToolAttributeEnum)


        ''' <summary>
        ''' Registers the tool to be attached to a spindle using its registered number on the NC. The tool number on the NC is
        ''' used in instances where there are tool names with duplicate. To specify the tool by name, set  <paramref
        ''' name="intToolNo">ToolNo</paramref> to 0 to indicate that it is not used, and specify the tool name using the 
        ''' element <paramref name="strToolName">ToolName</paramref>.
        ''' </summary>
        Sub SetActualTool(ByVal intToolNo As Integer, Optional ByVal enToolAttribute As Enumerations.ToolAttributeEnum = ToolAttributeEnum.None)

        ''' <summary>
        ''' Registers the next tool to be registered to the spindle from the magazine.
        ''' </summary>
        Sub SetNextTool(ByVal intToolNo As Integer)

        ''' <summary>
        ''' Sets the pot location where the tool currently registered in the main spindle will be returned to.
        ''' </summary>
        Sub SetReturnPot(ByVal intPotNo As Integer)

        ''' <summary>
        ''' Unregisters the tool that was in a pot in the magazine.
        ''' </summary>
        Sub UnRegisterToolPot(ByVal intPotNo As Integer)
    End Interface

#End Region
End Namespace
