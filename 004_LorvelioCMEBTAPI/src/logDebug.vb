#Region " Log Interface "
''' <summary>
''' Classes for logging
''' </summary>
Friend Class logDebug

#Region "Data Members"
  'Log user name
  Private Shared s_isLoggingEnabled As Boolean = True
  ''' <summary>
  ''' Prefix of the event source name that every write uses; the LoggingName setter replaces Nothing
  ''' or an empty value with "Unknown".
  ''' </summary>
  Private Shared s_strLoggingName As String = "Unknown"
  'Log Type
  Private Shared s_enLogging As LoggingTypeEnum = LoggingTypeEnum.Exception
#End Region

#Region "Properties"
  Public Shared Property LoggingEnabled() As Boolean
    Get
      Return s_isLoggingEnabled
    End Get
    Set(ByVal value As Boolean)
      s_isLoggingEnabled = value
    End Set
  End Property
  ''' <summary>
  ''' Setting the name also registers the matching event source in the "Lorvelio" log when that
  ''' source does not exist yet.
  ''' </summary>
  Public Shared Property LoggingName() As String
    Get
      Return s_strLoggingName
    End Get
    Set(ByVal value As String)
      If value Is Nothing OrElse value.Length = 0 Then
        s_strLoggingName = "Unknown"
      Else
        s_strLoggingName = value
      End If

      'need to create event source
      Try
        Dim eventPermission As New System.Diagnostics.EventLogPermission(Diagnostics.EventLogPermissionAccess.Write, ".")
        ' The source is "<name> - Lorvelio.CMEBTAPI" in the "Lorvelio" log, e.g. "Cell1 -
        ' Lorvelio.CMEBTAPI". The log methods build the same string, so both must change together.
        Dim logEntryName As String = s_strLoggingName + " - Lorvelio.CMEBTAPI"
        ' Creating a source typically needs administrative rights; any failure here is swallowed,
        ' so assigning the name does not throw.
        If Not System.Diagnostics.EventLog.SourceExists(logEntryName) Then
          System.Diagnostics.EventLog.CreateEventSource(logEntryName, "Lorvelio")
        End If
      Catch
      End Try
      
    End Set
  End Property
  ''' <summary>
  ''' Bit set tested by LogException and LogMessage; flags are combined with Or, e.g. Exception Or
  ''' Info gives 3.
  ''' </summary>
  Public Shared Property LoggingType() As LoggingTypeEnum
    Get
      Return s_enLogging
    End Get
    Set(ByVal value As LoggingTypeEnum)
      s_enLogging = value
    End Set
  End Property
  
#End Region

#Region "Public Methods"
  ''' <summary>
  ''' Method used to log info into the windows event log
  ''' </summary>
  ''' <param name="message">Message to be logged</param>
  ''' <param name="LogType">Type of log entry</param>
  Public Shared Sub LogInfoMessage(ByVal message As String, Optional ByVal Type As System.Diagnostics.EventLogEntryType = Diagnostics.EventLogEntryType.Information, Optional ByVal LogType As LoggingTypeEnum = LoggingTypeEnum.Info)
    ' Writes without consulting LoggingEnabled or LoggingType, and swallows every exception so a
    ' logging problem cannot fail the caller.
    Try
      Dim logName As String
      Dim location As String
      Dim msg As String

      ' Frame 1 is the method that called this one, so the entry names the caller's class and
      ' method rather than logDebug's.
      Dim stackTop As New StackFrame(1)
      If (stackTop IsNot Nothing) Then
        Dim method As System.Reflection.MethodBase = stackTop.GetMethod
        Dim methodName As String = GetMethodName(method)

        Dim className As String = Nothing
        If method IsNot Nothing Then
          className = GetClassName(method.ReflectedType)
        End If

        logName = s_strLoggingName + " - Lorvelio.CMEBTAPI"
        location = CreateLocationName(className, methodName)
        msg = CreateMessage(message, location)
        WriteEntry(logName, msg, Type)
      Else
        logName = s_strLoggingName
        location = CreateLocationName(Nothing, Nothing)
        msg = CreateMessage(message, location)
        WriteEntry(logName, msg, Type)
      End If
    Catch
    End Try
  End Sub
  ''' <summary>
  ''' Method used to log exceptions into the windows event log
  ''' </summary>
  ''' <param name="exc">Exception object to be logged</param>
  ''' <param name="message">Message to be logged</param>
  Public Shared Sub LogExceptionMessage(ByVal exc As Exception, Optional ByVal message As String = Nothing)
    ' Unlike LogException, this writes regardless of LoggingEnabled and LoggingType, and always as
    ' an Error entry.
    Try
      Dim logName As String
      Dim location As String
      Dim msg As String
      Dim method As System.Reflection.MethodBase = Nothing
      Dim methodName As String = Nothing
      Dim className As String = Nothing
      ' TargetSite is the method that threw; when it is Nothing the location becomes
      ' "{Unknown}.{Unknown}".
      method = exc.TargetSite
      If method IsNot Nothing Then
        methodName = GetMethodName(method)
        className = GetClassName(method.ReflectedType)
      End If

      logName = s_strLoggingName + " - Lorvelio.CMEBTAPI"
      location = CreateLocationName(className, methodName)
      msg = CreateMessageFromException(exc, message, location)
      WriteEntry(logName, msg, Diagnostics.EventLogEntryType.Error)
    Catch
    End Try
  End Sub

#End Region

#Region "Private Methods"
  '/// Flags used to determine what logging types to log
  <Flags(), System.SerializableAttribute()> _
  Public Enum LoggingTypeEnum
    ''' <summary>
    ''' Powers of two so the values combine as flags, e.g. Exception Or Debug gives 5.
    ''' </summary>
    Exception = 1
    Info = 2
    [Debug] = 4
  End Enum

  ''' <summary>
  ''' Runs once, before any shared member is first used. It sizes the "Lorvelio" log, then loads the
  ''' switches from the registry.
  ''' </summary>
  Shared Sub New()
    Try
      Dim eventPermission As New System.Diagnostics.EventLogPermission(Diagnostics.EventLogPermissionAccess.Write, ".")
      Dim eventLog As New System.Diagnostics.EventLog("Lorvelio")
      If Not eventLog Is Nothing Then
        ' Makes old entries get overwritten once the log is full, so later writes keep succeeding
        ' instead of hitting a full log.
        If eventLog.OverflowAction <> Diagnostics.OverflowAction.OverwriteAsNeeded Then
          eventLog.ModifyOverflowPolicy(Diagnostics.OverflowAction.OverwriteAsNeeded, 0)

        End If
        ' Caps the log at 1024 KB; both settings change only when they differ, and failures such
        ' as missing rights are swallowed.
        If eventLog.MaximumKilobytes <> 1024 Then
          eventLog.MaximumKilobytes = 1024
        End If
      End If
    Catch
    End Try

    Try
      ' The key is opened read-only; when it is absent, logging defaults to enabled with Exception
      ' and Info.
      Dim objRegistryKey As Microsoft.Win32.RegistryKey = _
                  Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\VELNENEX\Thinc-API", False)

      If Not objRegistryKey Is Nothing Then
        ' Assigned through the properties; a value that cannot be converted throws into the Catch
        ' below, which resets both settings to the defaults.
        LoggingEnabled = objRegistryKey.GetValue("loggingEnabled")
        Dim loggingval As String = objRegistryKey.GetValue("loggingType")
        ' The registry string is converted to the flag enum, e.g. "3" gives Exception Or Info.
        LoggingType = CType(loggingval, LoggingTypeEnum)
      Else
        LoggingEnabled = True
        LoggingType = LoggingTypeEnum.Exception Or LoggingTypeEnum.Info
      End If

    Catch
      LoggingEnabled = True
      LoggingType = LoggingTypeEnum.Exception Or LoggingTypeEnum.Info
    End Try
  End Sub

#Region "Create Log Message"
  ''' <summary>
  ''' Builds the body as the optional caller message, the exception message, a "-- " separator and
  ''' the stack trace, each on its own line, then wraps it like any other message.
  ''' </summary>
  Private Shared Function CreateMessageFromException(ByVal exc As Exception, Optional ByVal message As String = Nothing, Optional ByVal location As String = Nothing) As String
    Dim source As New System.Text.StringBuilder
    If Not message Is Nothing Then
      source.AppendLine(message)
    End If

    If Not exc Is Nothing Then
      source.AppendLine(exc.Message)
      source.AppendLine("-- ")
      source.AppendLine(exc.StackTrace)
    End If

    Return CreateMessage(source.ToString, location)
  End Function
  ''' <summary>
  ''' Produces labelled lines, e.g. "Logging name: Cell1", "Location: Ns.Cls.Run", "Message: ..."; a
  ''' Nothing location or message drops its line.
  ''' </summary>
  Private Shared Function CreateMessage(ByVal message As String, ByVal location As String) As String
    Dim source As New System.Text.StringBuilder
    If Not LoggingName Is Nothing Then
      source.Append("Logging name: ")
      source.AppendLine(LoggingName)
    End If
    If Not location Is Nothing Then
      source.Append("Location: ")
      source.AppendLine(location)
    End If
    If Not message Is Nothing Then
      source.Append("Message: ")
      source.AppendLine(message)
    End If

    Return source.ToString()
  End Function
  ''' <summary>
  ''' Returns "class.method" with "{Unknown}" for a missing part, e.g. (Nothing, "Run") gives
  ''' "{Unknown}.Run".
  ''' </summary>
  Private Shared Function CreateLocationName(ByVal className As String, ByVal methodName As String) As String
    Dim location As String = ""
    If Not className Is Nothing Then
      location += className
    Else
      location += "{Unknown}"
    End If

    location += "."
    If Not methodName Is Nothing Then
      location += methodName
    Else
      location += "{Unknown}"
    End If

    Return location
  End Function

  Private Shared Function GetClassName(ByVal t As System.Type) As String
    If Not t Is Nothing Then
      ' Generic types carry an arity suffix in FullName, e.g. "Ns.Cache`1"; cutting at the
      ' backtick yields "Ns.Cache".
      If t.IsGenericType AndAlso t.FullName.IndexOf("`"c) > 0 Then
        Return t.FullName.Substring(0, t.FullName.IndexOf("`"c))
      End If
      Return t.FullName
    End If
    Return Nothing
  End Function

  Private Shared Function GetMethodName(ByVal m As System.Reflection.MethodBase) As String
    If Not m Is Nothing Then
      Return m.Name
    End If
    Return Nothing
  End Function

#End Region
#End Region

  Public Shared Sub LogException(ByVal exc As Exception, Optional ByVal message As String = Nothing, Optional ByVal Type As System.Diagnostics.EventLogEntryType = Diagnostics.EventLogEntryType.Error)
    ' Writes only when logging is enabled and the Exception flag is set; e.g. LoggingType = Info
    ' (2) gives 2 And 1 = 0, so nothing is logged.
    If LoggingEnabled AndAlso ((LoggingType And LoggingTypeEnum.Exception) = LoggingTypeEnum.Exception) Then
      Try
        Dim logName As String
        Dim location As String
        Dim msg As String
        Dim method As System.Reflection.MethodBase = Nothing
        Dim methodName As String = Nothing
        Dim className As String = Nothing
        method = exc.TargetSite
        If method IsNot Nothing Then
          methodName = GetMethodName(method)
          className = GetClassName(method.ReflectedType)
        End If

        logName = s_strLoggingName + " - Lorvelio.CMEBTAPI"
        location = CreateLocationName(className, methodName)
        msg = CreateMessageFromException(exc, message, location)
        WriteEntry(logName, msg, Type)
      Catch
      End Try
    End If
  End Sub
  Public Shared Sub LogMessage(ByVal message As String, Optional ByVal Type As System.Diagnostics.EventLogEntryType = Diagnostics.EventLogEntryType.Information, Optional ByVal LogType As LoggingTypeEnum = LoggingTypeEnum.Info)
    ' Logs when LogType shares any bit with LoggingType: with Exception Or Info (3), a Debug (4)
    ' message gives 3 And 4 = 0 and is dropped, while Info (2) passes.
    If LoggingEnabled AndAlso (CInt(LoggingType) And CInt(LogType)) <> 0 Then
      Try
        Dim logName As String
        Dim location As String
        Dim msg As String

        Dim stackTop As New StackFrame(1)
        If (stackTop IsNot Nothing) Then
          Dim method As System.Reflection.MethodBase = stackTop.GetMethod
          Dim methodName As String = GetMethodName(method)

          Dim className As String = Nothing
          If method IsNot Nothing Then
            className = GetClassName(method.ReflectedType)
          End If

          logName = s_strLoggingName + " - Lorvelio.CMEBTAPI"
          location = CreateLocationName(className, methodName)
          msg = CreateMessage(message, location)
          WriteEntry(logName, msg, Type)
        Else
          logName = s_strLoggingName
          location = CreateLocationName(Nothing, Nothing)
          msg = CreateMessage(message, location)
          WriteEntry(logName, msg, Type)
        End If
      Catch
      End Try
    End If
  End Sub

  ''' <summary>
  ''' Skips a Nothing or empty source and a Nothing message; errors from EventLog.WriteEntry are
  ''' swallowed so a logging failure does not reach the caller.
  ''' </summary>
  Private Shared Sub WriteEntry(ByVal source As String, ByVal message As String, ByVal type As System.Diagnostics.EventLogEntryType)
    If (Not source Is Nothing) AndAlso (source.Length > 0) AndAlso (Not message Is Nothing) Then
      Try
        Dim eventPermission As New System.Diagnostics.EventLogPermission(Diagnostics.EventLogPermissionAccess.Write, ".")
        System.Diagnostics.EventLog.WriteEntry(source, message, type)
      Catch
      End Try
    End If
  End Sub

End Class
#End Region
