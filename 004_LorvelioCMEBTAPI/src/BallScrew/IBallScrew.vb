Imports Lorvelio.CMEBTAPI.Enumerations

Namespace BallScrew
''' <summary>
''' Ball Screw Interface
''' </summary>
Public Interface IBallScrew
  ''' <summary>
  ''' Gets the pitch error corrected pitch pitch at the specified point of PEC table data.
  ''' The pitch error corrected pitch pitch at the specified point of PEC table data are assigned. 
  ''' </summary>
  Function GetDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Integer

  ''' <summary>
  ''' Sets the pitch error corrected pitch pitch at the specified point of PEC table data.
  ''' The pitch error corrected pitch pitch at the specified point of PEC table data are assigned. 
  ''' </summary>
  Sub SetDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

  ''' <summary>
  ''' Adds a value to the pitch error corrected pitch pitch at the specified point of PEC table data.
  ''' The pitch error corrected pitch pitch at the specified point of PEC table data are assigned. 
  ''' </summary>
  Sub AddDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

  ''' <summary>
  ''' Returns the PEC start position of the specified axis.
  ''' </summary>
  Function GetStartPositionInNDirection(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal enDataUnit As Enumerations.DataUnitEnum) As Double

  ''' <summary>
  ''' Sets the PEC start position of the specified axis.
  ''' </summary>
  Sub SetStartPositionInNDirection(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Enumerations.DataUnitEnum)

  ''' <summary>
  ''' Adds a value to the PEC start position of the specified axis.
  ''' </summary>
  Sub AddStartPositionInNDirection(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal dblValue As Double, ByVal enDataUnit As Enumerations.DataUnitEnum)

  ''' <summary>
  ''' Returns the PEC interval of the specified axis.
  ''' </summary>
  Function GetInterval(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Integer

  ''' <summary>
  '''  Sets the PEC interval of the specified axis.
  ''' </summary>
  Sub SetInterval(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

  ''' <summary>
  ''' Add a value to the PEC interval of the specified axis.
  ''' </summary>
  Sub AddInterval(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

  ''' <summary>
  ''' Returns the PEC interval maximum pitch points. This is dependant on the Ball Screw Compensation data in the NC
  ''' </summary>
  Function GetMaxPitchPoints(ByVal enAxisIndex As Enumerations.AxisIndexEnum) As Integer

  ''' <summary>
  ''' Sets the PEC interval maximum pitch points. This is dependant on the Ball Screw Compensation data in the NC
  ''' </summary>
  Sub SetMaxPitchPoints(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

  ''' <summary>
  ''' Adds to the PEC interval maximum pitch points. This is dependant on the Ball Screw Compensation data in the NC
  ''' </summary>
  Sub AddMaxPitchPoints(ByVal enAxisIndex As Enumerations.AxisIndexEnum, ByVal intValue As Integer)

End Interface
End Namespace
