Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Axis
''' <summary>
''' Axis Class Interface
''' </summary>
Public Interface IAxis
  ''' <summary>
  ''' These methods are used to set or get variable limits. Variable limits can either be used to limit where tool moves can be done, based.
  '''  upon a programmed, or as a soft limit.
  ''' There are four types of variable limit values. The variable limit value for the specified coordinate system  (program/machine) and direction (+/- direction) is returned.
  ''' Factors that can prevent reading of variable limits:
  '''   If Type  is not set to '0', '1', '2', or '3', an EBTAPIException is thrown.
  '''   If  is not set to 'X_Axis', 'Y_Axis', 'Z_Axis', 'AXIS_4', 'AXIS_5', or 'AXIS_6', an EBTAPIException is thrown.
  '''   If  is not set to 'Unit_mm' or 'Unit_Inch', an EBTAPIException is thrown.
  '''   If  software is configured to work in metric, and is set to 'Unit_Inch', then an EBTAPIException is thrown.
  '''   If the programming coordinate system is rotated, then the variable limit value for the rotated program coordinate system cannot be read, since it is handled internally in the NC software.
  ''' Set or Cal functionality is determined by MOP tool data input settings in the NC software. If this is set to absolute, then 'Set' functionality performs a write, and 'Cal' functionality is limited to a read operation only.
  ''' </summary>
  ''' <param name="enVariableLimit">Type of Variable Limit</param>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double indicating the specified variable limit value specified in, using the selected units.</returns>
  Function GetUserParameterVariableLimit(ByVal enVariableLimit As UserParameterVariableLimitEnum, ByVal enAxisIndex As AxisIndexEnum, ByVal enDataUnit As DataUnitEnum) As Double


  ''' <summary>
  ''' Set the variable limit for the Index specified.
  ''' There are four types of variable limit values. The variable limit value for the specified coordinate system  (program/machine) and direction (+/- direction) is returned.
  ''' Factors that can prevent reading of variable limits:
  '''   If Type  is not set to '0', '1', '2', or '3', an EBTAPIException is thrown.
  '''   If  is not set to 'X_Axis', 'Y_Axis', 'Z_Axis', 'AXIS_4', 'AXIS_5', or 'AXIS_6', an EBTAPIException is thrown.
  '''   If  is not set to 'Unit_mm' or 'Unit_Inch', an EBTAPIException is thrown.
  '''   If  software is configured to work in metric, and is set to 'Unit_Inch', then an EBTAPIException is thrown.
  '''   If the programming coordinate system is rotated, then the variable limit value for the rotated program coordinate system cannot be read, since it is handled internally in the NC software.
  ''' Set or Cal functionality is determined by MOP tool data input settings in the NC software. If this is set to absolute, then 'Set' functionality performs a write, and 'Cal' functionality is limited to a read operation only.
  ''' </summary>
  ''' <param name="enVariableLimit">Type of Variable Limit</param>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="dblValue">Variable Limit</param>
  ''' <param name="enDataUnit">Metric or Imperial units.</param>
  Sub SetUserParameterVariableLimit(ByVal enVariableLimit As Enumerations.UserParameterVariableLimitEnum, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Enumerations.DataUnitEnum)

  ''' <summary>
  ''' Add the variable limit for the Index specified
  ''' Set or Cal functionality is determined by MOP tool data input settings in the NC software. If this is set to absolute, then 'Set' functionality performs a write, and 'Cal' functionality is limited to a read operation only.
  ''' </summary>
  ''' <param name="enVariableLimit">Type of Variable Limit</param>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="dblValue">Variable Limit</param>
  ''' <param name="enDataUnit">Metric or Imperial units.</param>
  Sub AddUserParameterVariableLimit(ByVal enVariableLimit As Enumerations.UserParameterVariableLimitEnum, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Enumerations.DataUnitEnum)

  ''' <summary>
  ''' Calculate a variable limit for the index specified 
  ''' Set or Cal functionality is determined by MOP tool data input settings in the NC software. If this is set to absolute, then 'Set' functionality performs a write, and 'Cal' functionality is limited to a read operation only.
  ''' </summary>
  ''' <param name="enVariableLimit">Type of Variable Limit</param>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="dblValue">Variable Limit</param>
  ''' <param name="enDataUnit">Metric or Imperial units.</param>
  Sub CalUserParameterVariableLimit(ByVal enVariableLimit As Enumerations.UserParameterVariableLimitEnum, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Enumerations.DataUnitEnum)


  ''' <summary>
  ''' This returns information about the specified axis TYPE.  If the specified axis type does not belong, then the input value must be a linear axis or rotating axis.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  Function GetAxisType(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As AxisTypeEnum

  ''' <summary>
  ''' Returns the status of the feed hold.
  ''' [Command Pattern]
  ''' </summary>
  Function GetFeedHold() As Boolean

  ''' <summary>
  ''' Returns the current actual traveling feedrate settings and feedrate units for all axes on the NC system. If the value of enFeedrateType is set for      'per revolution' units, in the present NC system the return value is the feedrate per minute.
  ''' </summary>
  ''' <param name="enFeedrate">'per minute' or 'per revolution'.</param>
  ''' <param name="enDataUnit">Metric or Imperial units.</param>
  ''' <returns>Returns a double indicating the current actual feedrate. It can be returned in the 'per minute' or 'per revolution' units in inches or millimeters.</returns>
  Function GetActualFeedrate(ByVal enFeedrate As Enumerations.FeedrateTypeEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' returns the current value of the actual traveling distance (current tool length offset and wear are excluded) in the NC program coordinate system. Factors that can prevent reading of tool progamming coordinates:
  '''   ‘GetActualPositionProgramCoord’ returns coordinates based on the system machine coordinate system.
  '''   If  is not set to 'Unit_mm' or 'Unit_Inch', an EBTAPIException is thrown.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double indicating the actual position in the program coordinate system.</returns>
  Function GetActualPositionProgramCoord(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Returns the Thinc coordinate value.
  ''' Factors that can prevent reading of Machine Coordinates:
  '''   If  is not set to 'X_Axis', 'Y_Axis', 'Z_Axis', 'AXIS_4', 'AXIS_5', or 'AXIS_6', an EBTAPIException is thrown.
  '''   If  is not set to 'Unit_mm' or 'Unit_Inch', an EBTAPIException is thrown.
  '''   If machine configuration is set for metric developement, and Unit is set to Unit_Inch an EBTAPIException is thrown (and vice versa).
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double specifying the actual position of the specified in the machine coordinate system (updated about 50 ms period). </returns>
  Function GetActualPositionMachineCoord(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Returns the encoder coordinate value.
  ''' If machine configuration is set for metric developement, and Unit is set to Unit_Inch an EBTAPIException is thrown (and vice versa).
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double specifying the actual position of the specified in the encoder coordinate system.</returns>
  Function GetActualPositionEncoderCoord(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Returns absolute value of the travel distance to the target position in the NC program coordinate system.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double indicating the distance to target minus the last position.</returns>
  Function GetDistanceToTargetPosition(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Returns the actual relative cordinate value from the last manual intervention. 
  ''' Factors that can prevent reading of Relative coordinates:
  '''   If  is not set to 'X_Axis', 'Y_Axis', 'Z_Axis', 'AXIS_4', 'AXIS_5', or 'AXIS_6', an EBTAPIException is thrown.
  '''   If  is not set to 'Unit_mm' or 'Unit_Inch', an EBTAPIException is thrown.
  '''   If machine configuration is set for metric developement, and Unit is set to Unit_Inch an EBTAPIException is thrown (and vice versa).
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  ''' <returns>Returns a double specifying the actual relative position of the specified in the program coordinate system.</returns>
  Function GetRelativeActualPositionProgramCoord(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double


  ''' <summary>
  ''' Returns the target position for the specified axis in the NC program coordinate system.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  Function GetTargetPosition(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double


  ''' <summary>
  ''' This Function returns whether the axis control is being performed per minute or per rotation. This reads the 'current execute block', meaning the feedrate is based on the axis being machined, not on the feedrate specified for the axes currently being moved.
  ''' </summary>
  ''' <returns>Returns whether the axis control is being performed per minute or per rotation.</returns>
  Function GetFeedrateType() As Enumerations.FeedrateTypeEnum

  ''' <summary>
  ''' This is the actual axis load for this value can be acquired from percent for the specified axis - encoder synchronized RS232C axis load.
  ''' Nomally 'GetAxisLoad.Value  get_Item' is active. When using comma position value use quotient and remainder, for values less than 0.5 value is equal to cutting the comma position value.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <returns>Returns an integer with the load for the specified axis index.</returns>
  Function GetAxisLoad(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Integer

  ''' <summary>
  '''   Reads at contour control 1 (RS-232-C) to which is adjusted a command value conversion parameters.
  ''' </summary>
  ''' <param name="enCommandFeedrateOrder"> The order of the feed rate for the lead axis.  If '0' = CurrentCommand, '2' = SecondCommand, '4' = ThirdCommand, '6' = FourthCommand; otherwise, an EBTAPIException is thrown.</param>
  ''' <param name="enDataUnit">Metric or Imperial units</param>
  Function GetCommandFeedrate(ByVal enCommandFeedrateOrder As Enumerations.CommandFeedrateOrderEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Returns the value set on the Tool Feedrate Override Dial.
  ''' </summary>
  Function GetFeedrateOverride() As Integer

  ''' <summary>
  ''' Returns the value set in the 'Maximum NC Feed Ovveride' parameter.
  ''' </summary>
  Function GetMaxFeedrateOverride() As Integer

  ''' <summary>
  ''' This method allows you to get the punch name for the specified axis.
  ''' </summary>
  ''' <param name="enAxisIndex">Axis Index: X(0)_Axis, Y(1)_Axis, Z(2)_Axis, Fourth_Axis(3), Fifth_Axis(4) and Sixth_Axis(5)</param>
  ''' <returns>Returns a string with the punch name for the specified axis.</returns>
  Function GetAxisName(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As String

End Interface
End Namespace
