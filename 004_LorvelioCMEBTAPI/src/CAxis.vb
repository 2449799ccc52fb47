Option Explicit On
Option Strict On
Imports Lorvelio.CMEBTAPI.Axis
Imports System.Runtime.InteropServices
Imports Lorvelio.CMEBTAPI.Enumerations

#Region "Class CAxis"
''' -----------------------------------------------------------------------------
''' Class	 : CAxis
''' 
''' -----------------------------------------------------------------------------
''' <summary>
'''     Represents status of Axis.
''' </summary>
''' -----------------------------------------------------------------------------
Public Class CAxis
    Inherits CBase
    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False

    'Variables
    Private m_IAxis As IAxis
    ''' <summary>
    ''' This unit is applied to every length and feedrate read or write below. It starts as
    ''' millimetres and changes only through DataUnit.
    ''' </summary>
    Private m_enDataUnit As DataUnitEnum
    Private m_strClientId As String = Guid.NewGuid.ToString


    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Connects to the Axis
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New(ByVal machConn As CMachineConnection)
        'Get data unit setting
        m_enDataUnit = DataUnitEnum.Unit_mm

        'check if connected to OSP
        If Not machConn.Connected Then
            ' Raised before the engine is fetched, so a failed construction leaves no IAxis
            ' reference.
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        'Get connectionengine
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        'Get Axis object
        m_IAxis = m_ConnectionEngine.iAxis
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
                ' Only the flag changes. m_IAxis stays usable after Dispose.
                Me.disposed = True
            End If
        End If
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets user parameter variable limit value.
    ''' </summary>
    '''
    ''' <param name="enVariableLimit"> User parameter variable name</param>
    ''' <param name="enAxisIndex"> Axis.</param>
    '''
    ''' <returns> Variable limit value</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetUserParameterVariableLimit(ByVal enVariableLimit As UserParameterVariableLimitEnum, ByVal enAxisIndex As AxisIndexEnum) As Double
        ' The result is in the current DataUnit. The same limit read again after switching
        ' DataUnit gives a different number.
        Return m_IAxis.GetUserParameterVariableLimit(enVariableLimit, enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Sets user parameter variable limit value.
    ''' </summary>
    '''
    ''' <param name="enVariableLimit">Input. User parameter variable name.</param>
    ''' <param name="enAxisIndex">Input. Axis.</param>
    ''' <param name="dblValue"> Input. Variable limit value.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub SetUserParameterVariableLimit(ByVal enVariableLimit As UserParameterVariableLimitEnum, ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double)
        m_IAxis.SetUserParameterVariableLimit(enVariableLimit, enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Adds user parameter variable limit value.
    ''' </summary>
    '''
    ''' <param name="enVariableLimit">Input. User parameter variable name.</param>
    ''' <param name="enAxisIndex">Input. Axis.</param>
    ''' <param name="dblValue">Input. Variable limit value.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub AddUserParameterVariableLimit(ByVal enVariableLimit As UserParameterVariableLimitEnum, ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double)
        ' The value comes before the unit in this call, and again in the Cal call below.
        m_IAxis.AddUserParameterVariableLimit(enVariableLimit, enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Calculates & sets user parameter variable limit value. (limit the current variable limit. 
    '''     If the variable is greater than 40, no limit.)
    ''' </summary>
    '''
    ''' <param name="enVariableLimit">Input. User parameter variable name.</param>
    ''' <param name="enAxisIndex">Input. Axis.</param>
    ''' <param name="dblValue">Input. Variable limit value.</param>
    ''' -----------------------------------------------------------------------------
    Public Sub CalUserParameterVariableLimit(ByVal enVariableLimit As UserParameterVariableLimitEnum, ByVal enAxisIndex As AxisIndexEnum, ByVal dblValue As Double)
        m_IAxis.CalUserParameterVariableLimit(enVariableLimit, enAxisIndex, dblValue, m_enDataUnit)
    End Sub
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets Axis type.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Axis.</param>
    '''
    ''' <returns>Axis Type</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAxisType(ByVal enAxisIndex As AxisIndexEnum) As AxisTypeEnum
        ' The raw result comes back as AxisTypeEnum by number, with no check that a member exists.
        Return m_IAxis.GetAxisType(enAxisIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets information of feed under suspension. 
    ''' </summary>
    '''
    ''' <returns>Feedhold status</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetFeedHold() As Boolean
        ' This read has no unit or axis argument. It reflects a single feed-hold state.
        Return m_IAxis.GetFeedHold
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets actual feedrate value.
    ''' </summary>
    '''
    ''' <param name="enFeedrate">Input. Type of feedrate</param>
    '''
    ''' <returns>Actual feedrate value</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetActualFeedrate(ByVal enFeedrate As FeedrateTypeEnum) As Double
        ' The feedrate is returned in the current DataUnit, so a unit change alters the scale of
        ' later readings.
        Return m_IAxis.GetActualFeedrate(enFeedrate, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets actual program coordinate value of specific axis.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Actual position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetActualPositionProgramCoord(ByVal enAxisIndex As AxisIndexEnum) As Double
        ' Program, machine and encoder coordinates all use the same DataUnit. They can be compared
        ' only when read under one setting.
        Return m_IAxis.GetActualPositionProgramCoord(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets actual machine coordinate value of specific axis.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Actual position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetActualPositionMachineCoord(ByVal enAxisIndex As AxisIndexEnum) As Double
        Return m_IAxis.GetActualPositionMachineCoord(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets encoder coordinate value of specific axis.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Actual encoder position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetActualPositionEncoderCoord(ByVal enAxisIndex As AxisIndexEnum) As Double
        Return m_IAxis.GetActualPositionEncoderCoord(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets difference between current position and target position.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Distance to be reached</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetDistanceToTargetPosition(ByVal enAxisIndex As AxisIndexEnum) As Double
        Return m_IAxis.GetDistanceToTargetPosition(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets current relative coordinate actual position value. Value is calculated with current relative coordinates,
    '''     origin settings, coordinate rotation (Only CYCLE START)
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Relative coordinate actual position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetRelativeActualPositionProgramCoord(ByVal enAxisIndex As AxisIndexEnum) As Double
        Return m_IAxis.GetRelativeActualPositionProgramCoord(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets target position value.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Target position</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetTargetPosition(ByVal enAxisIndex As AxisIndexEnum) As Double
        Return m_IAxis.GetTargetPosition(enAxisIndex, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets type of feedrate specified by F command.
    ''' </summary>
    '''
    ''' <returns>Feedrate type</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetFeedrateType() As FeedrateTypeEnum
        ' Mapped by number like GetAxisType. An unknown value is returned as an unnamed
        ' FeedrateTypeEnum.
        Return m_IAxis.GetFeedrateType()
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets estimated cutting load current value of specific axis.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>cutting load (0 to 100)</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAxisLoad(ByVal enAxisIndex As AxisIndexEnum) As Integer
        ' No DataUnit is passed. The load stays on its 0 to 100 scale whatever unit is selected.
        Return m_IAxis.GetAxisLoad(enAxisIndex)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets command feedrate value.
    ''' </summary>
    '''
    ''' <param name="enCommandFeedrateOrder">Input. Command feed speed setting</param>
    '''
    ''' <returns>Command feed speed</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetCommandFeedrate(ByVal enCommandFeedrateOrder As CommandFeedrateOrderEnum) As Double
        Return m_IAxis.GetCommandFeedrate(enCommandFeedrateOrder, m_enDataUnit)
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets feedrate override value.
    ''' </summary>
    '''
    ''' <returns>Feedrate override value</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetFeedrateOverride() As Integer
        ' The override is a plain Integer and does not depend on DataUnit. Compare it with
        ' GetMaxFeedrateOverride, not with a fixed value.
        Return m_IAxis.GetFeedrateOverride
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets maximum value of override.
    ''' </summary>
    '''
    ''' <returns>Maximum override value</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetMaxFeedrateOverride() As Integer
        Return m_IAxis.GetMaxFeedrateOverride
    End Function
    ''' -----------------------------------------------------------------------------
    ''' <summary>
    '''     Gets axis name.
    ''' </summary>
    '''
    ''' <param name="enAxisIndex">Input. Target axis.</param>
    '''
    ''' <returns>Axis name</returns>
    ''' -----------------------------------------------------------------------------
    Public Function GetAxisName(ByVal enAxisIndex As AxisIndexEnum) As String
        ' The name comes from the NC and is not derived from AxisIndexEnum on this side.
        Return m_IAxis.GetAxisName(enAxisIndex)
    End Function

    ''' <summary>
    ''' The setting applies to this instance only, from the next call on. Values already read are
    ''' not converted.
    ''' </summary>
    Public Property DataUnit() As DataUnitEnum
        Get
            Return m_enDataUnit
        End Get
        Set(ByVal value As DataUnitEnum)
            m_enDataUnit = value
        End Set
    End Property
End Class
#End Region
