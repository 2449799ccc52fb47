Imports Lorvelio.CMEBTAPI.MOPTool

''' <summary>
''' Thin wrapper: every member forwards straight to the IMOPTool taken from the connection. Nothing
''' is cached here, so each Get reads through that interface and each Set writes through it at once.
''' </summary>
Public Class CMOPTool
    Inherits CBase
    Implements IDisposable

    ''' <summary>
    ''' Kept from construction so this instance stays bound to the connection engine it was created
    ''' with.
    ''' </summary>
    Private m_ConnectionEngine As CConnectionEngine
    ''' <summary>
    ''' Set only by Dispose(True). It is the only state the dispose logic touches.
    ''' </summary>
    Private disposed As Boolean = False
    ''' <summary>
    ''' Fetched once in the constructor and never replaced. All members below go through this
    ''' reference.
    ''' </summary>
    Private m_IMOPTool As IMOPTool
    ''' <summary>
    ''' A fresh GUID string for each instance, so two CMOPTool objects never share this value.
    ''' </summary>
    Private m_strClientId As String = System.Guid.NewGuid.ToString

    ''' <summary>
    ''' Requires a connection that is already connected. Passing Nothing fails at the Connected
    ''' check with a NullReferenceException.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)

        ' This check comes before validatedConnectionEngine, so an unconnected object is rejected
        ' with this message and no engine is requested.
        If Not machConn.Connected Then
            Throw New System.Exception("The connection object supplied " & _
             "has not been connected to a valid NC.")
        End If
        m_ConnectionEngine = machConn.validatedConnectionEngine()

        ' Taken from the engine once. Later changes to the engine's iMOPTool are not seen by this
        ' instance.
        m_IMOPTool = m_ConnectionEngine.iMOPTool

    End Sub

    ''' <summary>
    ''' Public entry of the dispose pattern. Repeated calls are harmless because Dispose(Boolean)
    ''' checks the disposed flag.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose

        Dispose(True)
        ' Runs after Dispose(True), so the finalizer queue skips this object once cleanup has run.
        GC.SuppressFinalize(Me)

    End Sub

    ''' <summary>
    ''' Overridable so a derived class can add its own cleanup and then call this base version.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose( _
                        ByVal disposing As Boolean)

        ' Makes a second call a no-op once the flag is set.
        If Not Me.disposed Then

            ' A call with disposing False leaves the flag unset, so a later Dispose() still takes
            ' this path.
            If disposing Then

                disposed = True

            End If
        End If

    End Sub


    ''' <summary>
    ''' Retrieves 'Adaptive Control' the MOP Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the row whose data you wish to retrieve</param>
    ''' <returns>On or Off</returns>
    Public Function GetAdaptiveControl(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Enumerations.OnOffEnum

        ' Per axis and per tool data entry. The same intToolDataNo can hold a different setting on
        ' each axis.
        Return m_IMOPTool.GetAdaptiveControl(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Air Cut Override' on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the row whose data you wish to retrieve</param>
    ''' <returns>Int Val</returns>
    Public Function GetAirCutOverride(ByVal intToolDataNo As Integer) As Integer

        ' Takes no axis argument, so there is one air cut override per tool data entry covering
        ' all axes.
        Return m_IMOPTool.GetAirCutOverride(intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Air Cut Reduction' value
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the row whose data you wish to retrieve</param>
    ''' <returns>On or Off</returns>
    Public Function GetAirCutReduction(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Enumerations.OnOffEnum

        Return m_IMOPTool.GetAirCutReduction(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves 'Alarm' the  MOP Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the row whose data you wish to retrieve</param>
    ''' <returns>Alarm fix or retry</returns>
    Public Function GetAlarm(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Enumerations.MOPToolDataAlarm

        Return m_IMOPTool.GetAlarm(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'ᇄ' Value of the 'Alarm Level Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the row whose data you wish to retrieve</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    ''' <returns>The value you entered</returns>
    Public Function GetALVValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.MOPToolInputModeEnum) As Double

        ' enValue picks the unit of the returned figure. The same stored threshold is read back in
        ' either percent or kg depending on this argument.
        Return m_IMOPTool.GetALVValue(enAxisIndex, intToolDataNo, enValue)

    End Function
    ''' <summary>
    ''' Retrieves the 'Amount of Unusual Signal Change' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intLoadDataNo">index of the row whose data you wish to retrieve</param>
    ''' <returns>The value you entered</returns>
    Public Function GetAmountUnsualSignalChange(ByVal intLoadDataNo As Integer) As Double

        ' Indexed by intLoadDataNo and has no axis argument, unlike the per-axis alarm values
        ' around it.
        Return m_IMOPTool.GetAmountUnsualSignalChange(intLoadDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Auto Change' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>The value you entered</returns>
    Public Function GetAutoChange(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Enumerations.OnOffEnum

        Return m_IMOPTool.GetAutoChange(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Cutting Load When Alarm Occurs' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>Cutting Load When Alarm Occurs value</returns>
    Public Function GetCuttingLoadAtAlarm(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double

        Return m_IMOPTool.GetCuttingLoadAtAlarm(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Cutting Time' value on the Tool Data Input screen, this is not available on the MOP Tool screen as shipped from Lorvelio
    ''' </summary>
    ''' <returns>Cutting Time value</returns>
    Public Function GetCuttingTime(ByVal intToolDataNo As Integer) As Integer

        ' One value per tool data entry with no axis argument, like the override limits.
        Return m_IMOPTool.GetCuttingTime(intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Limit Value' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    ''' <returns>Limit Value value</returns>
    Public Function GetLimitValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.MOPToolInputModeEnum) As Double

        Return m_IMOPTool.GetLimitValue(enAxisIndex, intToolDataNo, enValue)

    End Function
    ''' <summary>
    ''' Retrieves the 'LL' Value of the 'Limit Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    ''' <returns>Limit Value value</returns>
    Public Function GetLLValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.MOPToolInputModeEnum) As Double

        Return m_IMOPTool.GetLLValue(enAxisIndex, intToolDataNo, enValue)

    End Function
    ''' <summary>
    ''' Retrieves the 'Tool Dimension' value on the Tool Data Input screen
    ''' </summary>
    ''' <returns>The number of tools</returns>
    Public Function GetMaxMOPToolData() As Integer

        ' Use this count to bound loops over intToolDataNo in the other members.
        Return m_IMOPTool.GetMaxMOPToolData()

    End Function
    ''' <summary>
    ''' Retrieves the 'Max Override' on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>Int Val</returns>
    Public Function GetMaxOverride(ByVal intToolDataNo As Integer) As Integer

        Return m_IMOPTool.GetMaxOverride(intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Min Override' on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>Int Val</returns>
    Public Function GetMinOverride(ByVal intToolDataNo As Integer) As Integer

        Return m_IMOPTool.GetMinOverride(intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Overload Monitor' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>On or Off</returns>
    Public Function GetOverloadMonitor(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Enumerations.OnOffEnum

        Return m_IMOPTool.GetOverloadMonitor(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Reference Value' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>Reference Value Value</returns>
    Public Function GetReferenceValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double

        ' Takes no unit argument, unlike the ALV, LL, UL and Limit Value reads. The value comes
        ' back as a plain Double.
        Return m_IMOPTool.GetReferenceValue(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Signal Diiferent At the ALarmed Axis' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <returns>The value you entered</returns>
    Public Function GetSignalDifferentAtAlarm(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer) As Double

        Return m_IMOPTool.GetSignalDifferentAtAlarm(enAxisIndex, intToolDataNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'Input Mode of Tool Data' value on the Tool Data Input screen
    ''' </summary>
    ''' <returns>The setting either being Pct = 0, kg = 1</returns>
    Public Function GetToolDataInputMode() As Enumerations.MOPToolInputModeEnum

        Return m_IMOPTool.GetToolDataInputMode()

    End Function
    ''' <summary>
    ''' Retrieves the 'Tool Data Number' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolNo">Tool Number</param>
    ''' <param name="intClassNo">Class number</param>
    ''' <returns>Integer value, the lowest number will be returned if multiple</returns>
    Public Function GetToolDataNumber(ByVal intToolNo As Integer, ByVal intClassNo As Integer) As Integer

        ' Maps a tool number and class number to the tool data number that every per-entry member
        ' here expects.
        Return m_IMOPTool.GetToolDataNumber(intToolNo, intClassNo)

    End Function
    ''' <summary>
    ''' Retrieves the 'ᇅ' Value of the 'Alarm Level Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    ''' <returns>The value you entered</returns>
    Public Function GetULValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.MOPToolInputModeEnum) As Double

        ' Pairs with GetALVValue as the two values of the Alarm Level Value row. Both take the
        ' same axis, entry and unit arguments.
        Return m_IMOPTool.GetULValue(enAxisIndex, intToolDataNo, enValue)

    End Function
    ''' <summary>
    ''' Sets the 'Adaptive Control' entry on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Range ( 0 - 1 ) On = 0, Off = 1.</param>
    Public Sub SetAdaptiveControl(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.OnOffEnum)

        m_IMOPTool.SetAdaptiveControl(enAxisIndex, intToolDataNo, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Air Cut Override' entry on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="intValue">100% - 300%</param>
    Public Sub SetAirCutOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)

        ' The value is passed through unchanged, with no clamping to the documented 100 to 300
        ' range here. For example, 150 is sent as 150.
        m_IMOPTool.SetAirCutOverride(intToolDataNo, intValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Air Cut Reduction' value
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Range ( 0 - 1 ) On = 0, Off = 1.</param>
    Public Sub SetAirCutReduction(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.OnOffEnum)

        m_IMOPTool.SetAirCutReduction(enAxisIndex, intToolDataNo, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'ᇄ' Value of the 'Alarm Level Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="dblValue">The value you wish to enter Range( 0.0 - 999.9 )</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    Public Sub SetALVValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As Enumerations.MOPToolInputModeEnum)

        ' dblValue is read in the unit enValue names. The same 50.0 means 50 % with Pct and 50 kg
        ' with kg.
        m_IMOPTool.SetALVValue(enAxisIndex, intToolDataNo, dblValue, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Amount of Unusual Signal Change' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intLoadDataNo">index of the row whose data you wish to retrieve</param>
    ''' <param name="dblValue">The value you wish to enter Range( 0.0 - 999.9 )</param>
    Public Sub SetAmountUnsualSignalChange(ByVal intLoadDataNo As Integer, ByVal dblValue As Double)

        ' Addressed by intLoadDataNo, the same index GetAmountUnsualSignalChange uses, and not by
        ' tool data number.
        m_IMOPTool.SetAmountUnsualSignalChange(intLoadDataNo, dblValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Auto Change' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Range ( 0 - 1 ) On = 0, Off = 1.</param>
    Public Sub SetAutoChange(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.OnOffEnum)

        m_IMOPTool.SetAutoChange(enAxisIndex, intToolDataNo, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Cutting Time' value on the Tool Data Input screen, this is not available on the MOP Tool screen as shipped from Lorvelio
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="intValue">Range( 0 - 9999 )</param>
    Public Sub SetCuttingTime(ByVal intToolDataNo As Integer, ByVal intValue As Integer)

        ' Passed through as given. Range handling for 0 to 9999 is not done in this class.
        m_IMOPTool.SetCuttingTime(intToolDataNo, intValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Limit Value' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="dblValue">The value you wish to enter Range( 0.0 - 999.9 )</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    Public Sub SetLimitValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As Enumerations.MOPToolInputModeEnum)

        ' The unit argument must match the meaning of dblValue. Writing 80.0 with kg where percent
        ' was meant stores a kg figure.
        m_IMOPTool.SetLimitValue(enAxisIndex, intToolDataNo, dblValue, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'LL' Value of the 'Limit Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="dblValue">The value you wish to enter Range( 0.0 - 999.9 )</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    Public Sub SetLLValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As Enumerations.MOPToolInputModeEnum)

        ' Same unit rule as SetLimitValue. LL is written independently, so this call does not
        ' change any other value of the row.
        m_IMOPTool.SetLLValue(enAxisIndex, intToolDataNo, dblValue, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Max Override' entry on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="intValue">100% - 300%</param>
    Public Sub SetMaxOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)

        ' Max and Min Override are written by separate calls. Nothing here keeps Min at or below
        ' Max, so set both when changing the band.
        m_IMOPTool.SetMaxOverride(intToolDataNo, intValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Min Override' entry on the Tool Data Input screen
    ''' </summary>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="intValue">100% - 300%</param>
    Public Sub SetMinOverride(ByVal intToolDataNo As Integer, ByVal intValue As Integer)

        ' Passed through without comparison to the current Max Override value.
        m_IMOPTool.SetMinOverride(intToolDataNo, intValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Overload Monitor' entry on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="enValue">Range ( 0 - 1 ) On = 0, Off = 1.</param>
    Public Sub SetOverloadMonitor(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal enValue As Enumerations.OnOffEnum)

        ' Per axis. Switching monitoring for one axis leaves the same entry's other axes as they
        ' were.
        m_IMOPTool.SetOverloadMonitor(enAxisIndex, intToolDataNo, enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Reference Value' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="dblValue">Range( 0.0 - 999.9 )</param>
    Public Sub SetReferenceValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double)

        ' No unit argument. dblValue is sent exactly as given for the chosen axis and entry.
        m_IMOPTool.SetReferenceValue(enAxisIndex, intToolDataNo, dblValue)

    End Sub
    ''' <summary>
    ''' Sets the 'Input Mode of Tool Data' value on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    Public Sub SetToolDataInputMode(ByVal enValue As Enumerations.MOPToolInputModeEnum)

        ' Takes no tool data number or axis, so this is a single mode for the whole screen rather
        ' than a per-entry setting.
        m_IMOPTool.SetToolDataInputMode(enValue)

    End Sub
    ''' <summary>
    ''' Sets the 'ᇅ' Value of the 'Alarm Level Value' Row on the Tool Data Input screen
    ''' </summary>
    ''' <param name="enAxisIndex">index of the axis whose data you wish to retrieve</param>
    ''' <param name="intToolDataNo">index of the column whose data you wish to retrieve</param>
    ''' <param name="dblValue">The value you wish to enter Range( 0.0 - 999.9 )</param>
    ''' <param name="enValue">Pct = 0, kg = 1</param>
    Public Sub SetULValue(ByVal enAxisIndex As Enumerations.MOPToolAxisEnum, ByVal intToolDataNo As Integer, ByVal dblValue As Double, ByVal enValue As Enumerations.MOPToolInputModeEnum)

        ' Same unit rule as SetALVValue. ALV and UL are written by separate calls, so a change to
        ' one leaves the other as it was.
        m_IMOPTool.SetULValue(enAxisIndex, intToolDataNo, dblValue, enValue)

    End Sub
    ''' <summary>
    ''' MOP tool setup.
    ''' </summary>
    ''' <param name="intToolNo">Tool Number</param>
    ''' <param name="intClassNo">Class number</param>
    Public Sub Delete(ByVal intToolNo As Integer, ByVal intClassNo As Integer)

        ' Keyed by tool number and class number, not by tool data number. Use GetToolDataNumber to
        ' find the entry the other members address.
        m_IMOPTool.Delete(intToolNo, intClassNo)

    End Sub
    ''' <summary>
    ''' MOP tool setup.
    ''' </summary>
    ''' <param name="intToolNo">Tool Number</param>
    ''' <param name="intClassNo">Class number</param>
    Public Sub Edit(ByVal intToolNo As Integer, ByVal intClassNo As Integer)

        ' Uses the same tool number and class number key as Delete, not the tool data number used
        ' by the Get and Set members.
        m_IMOPTool.Edit(intToolNo, intClassNo)

    End Sub
End Class
