Option Explicit On
Option Strict On
Imports System.Runtime.InteropServices
Imports Lorvelio.CMEBTAPI.Enumerations

#Region "Class CBallScrew"
''' -----------------------------------------------------------------------------
''' Class	 : CBallScrew
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents ball screw/linear scale correction table
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CBallScrew
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False

    'variables
    Private m_IBallScrew As BallScrew.IBallScrew
    ''' <summary>
    ''' Only the start-position methods pass this unit. The other table values are integers in fixed
    ''' controller units.
    ''' </summary>
    Private m_enDataUnit As DataUnitEnum
    Private m_strClientId As String = Guid.NewGuid.ToString


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the BallScrew
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)
        'Initialize dataunit
        m_enDataUnit = DataUnitEnum.Unit_mm

        'check if connected to OSP
        If Not machConn.Connected Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()


        'Get BallScrew object
        m_IBallScrew = m_ConnectionEngine.iBallScrew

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
                ' Only the flag is set. m_IBallScrew is still reachable after Dispose.
                Me.disposed = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Changing this affects only the start-position methods. Data points, intervals and point
    ''' counts ignore it.
    ''' </summary>
    Public Property DataUnit() As DataUnitEnum
        Get
            Return m_enDataUnit
        End Get
        Set(ByVal value As DataUnitEnum)
            m_enDataUnit = value
        End Set
    End Property

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets compensation data for the ball screw or linear scale in terms of the 
    '''     specified axis name and measurement point.
    ''' </summary>
    '''
    ''' <param name="intPECPoint">Input. Point for which pitch error compensation data is measured.</param>
    ''' <param name="enAxisIndex">Input. Axis name</param>
    '''
    ''' <returns> Compensation data</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As AxisIndexEnum) As Integer
        ' No unit is passed, so the result is in the table's fixed unit (0.1 um per the summary):
        ' a value of 25 means 2.5 um.
        Return m_IBallScrew.GetDataPoint(intPECPoint, enAxisIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to specify compensation data of a given pitch error compensation
    '''     number for ball screw or linear scale. The data are specified in the units of 0.1um.
    '''     Data points: 256 points for each axis
    '''     The 128th point is the start point
    '''     Compensation data are specified in the units of 0.1um.
    ''' </summary>
    '''
    ''' <param name="intPECPoint">Input. Point for which pitch error compensation data is measured.</param>
    ''' <param name="enAxisIndex">Input. Axis name</param>
    ''' <param name="intValue">Input. Compensation data.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        ' The integer goes to the table unscaled. To enter 3 um, pass 30.
        m_IBallScrew.SetDataPoint(intPECPoint, enAxisIndex, intValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to add compensation data of a given pitch error compensation
    '''     number for ball screw or linear scale to the compensation table. The data are
    '''     specified in the units of 0.1um
    '''     Data points: 256 points for each axis
    '''     The 128th point is the start point
    '''     Compensation data are specified in the units of 0.1um.
    ''' </summary>
    '''
    ''' <param name="intPECPoint"> Input. Point for which pitch error compensation data is measured.</param>
    ''' <param name="enAxisIndex"> Input. Axis name</param>
    ''' <param name="intValue">Input. Compensation data.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub AddDataPoint(ByVal intPECPoint As Integer, ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        ' Same fixed unit as SetDataPoint. DataUnit has no effect here.
        m_IBallScrew.AddDataPoint(intPECPoint, enAxisIndex, intValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets a measurement point of the start point on the ball screw or linear scale.
    '''     num_$158 to num_$165 values
    '''     Minimum unit: 0.1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns> Start point position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetStartPositionInNDirection(ByVal enAxisIndex As AxisIndexEnum) As Double
        ' This is a Double converted through the current DataUnit, unlike the integer table
        ' values.
        Return m_IBallScrew.GetStartPositionInNDirection(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to set a measurement point of the start point on the ball
    '''     screw or linear scale (NC coordinate system).
    '''     NUM_$158 to NUM_$165 values
    '''     Minimum unit: 0.1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="dblValue">Input. Start point position.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetStartPositionInNDirection(ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double)
        ' The value comes before the unit in this call. The Add variant below uses the same order.
        m_IBallScrew.SetStartPositionInNDirection(enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to add the start point to the measurement point on the ball
    '''     screw or linear scale (NC coordinate system).
    '''     NUM_$158 to NUM_$165 values
    '''     Minimum unit: 0.1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="dblValue">Input. Start point position.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub AddStartPositionInNDirection(ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double)
        m_IBallScrew.AddStartPositionInNDirection(enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to get a measurement interval between two points on the
    '''     ball screw or linear scale (NC coordinate system).
    '''     Values of 65 to 72 for the current interval between two points
    '''     Single-directional interval: 512 points for each axis
    '''     Minimum unit: 1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns> Measurement interval</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetInterval(ByVal enAxisIndex As AxisIndexEnum) As Integer
        ' No data unit is passed, so the interval stays in its fixed unit (1 um per the summary):
        ' 1000 means 1 mm.
        Return m_IBallScrew.GetInterval(enAxisIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to set a measurement interval between two points on the
    '''     ball screw or linear scale (NC coordinate system).
    '''     Values of 65 to 72 for the current interval between two points
    '''     Single-directional interval: 512 points for each axis
    '''     Minimum unit: 1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="intValue">Input. Measurement interval of the axis.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetInterval(ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        ' The integer is sent unscaled in the same fixed unit that GetInterval returns.
        m_IBallScrew.SetInterval(enAxisIndex, intValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to add a measurement interval between two points on the
    '''     ball screw or linear scale (NC coordinate system).
    '''     Values of 65 to 72 for the current interval between two points
    '''     Single-directional interval: 512 points for each axis
    '''     Minimum unit: 1 um
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="intValue">Input. Measurement interval of the axis.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub AddInterval(ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        m_IBallScrew.AddInterval(enAxisIndex, intValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to get the number of data points.
    '''     NUM_$174 to NUM_$181 values
    '''     Number of single-directional data points: 256 points for each axis (including the start point)
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Number of data points</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMaxPitchPoints(ByVal enAxisIndex As AxisIndexEnum) As Integer
        ' This is a count of points, not a length, so no unit applies.
        Return m_IBallScrew.GetMaxPitchPoints(enAxisIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to set the number of data points.
    '''     NUM_$174 to NUM_$181 values
    '''     Number of single-directional data points: 256 points for each axis (including the start point)
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="intValue">Input. Number of data points.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetMaxPitchPoints(ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        m_IBallScrew.SetMaxPitchPoints(enAxisIndex, intValue)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     This method is used to add to the number of data points.
    '''     NUM_$174 to NUM_$181 values
    '''     Number of single-directional data points: 256 points for each axis (including the start point)
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    ''' <param name="intValue">Input. Number of data points.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub AddMaxPitchPoints(ByVal enAxisIndex As AxisIndexEnum, ByVal intValue As Integer)
        m_IBallScrew.AddMaxPitchPoints(enAxisIndex, intValue)
    End Sub
End Class
#End Region
