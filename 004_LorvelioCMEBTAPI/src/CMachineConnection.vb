' Holds the settings for reaching the EBTAPI service: address, optional key, optional
' ISynchronizeInvoke and logging name. On Connect it obtains a connection engine and validates it
' with a test call. CMachine and CMachiningReport take the engine through
' validatedConnectionEngine only once Connected is True, and from then on the address and key
' setters refuse changes.
Imports System.ComponentModel

Public Class CMachineConnection

    Private m_objConnectionEngine As CConnectionEngine
    Private m_ipAddress As String
    Private m_syncInvokeObject As ISynchronizeInvoke
    Private m_strLoggingName As String
    Private m_strKey As String
    Private m_isConnected As Boolean = False
    ''' <summary>
    ''' A non-Nothing logging name is pushed to LogDebug.LoggingName straight away, as the
    ''' LoggingName setter also does.
    ''' </summary>
    Public Sub New(ByVal ipAddress As String, Optional syncInvokeObject As System.ComponentModel.ISynchronizeInvoke = Nothing, Optional strLoggingName As String = Nothing, Optional key As String = Nothing)
        m_ipAddress = ipAddress
        m_syncInvokeObject = syncInvokeObject
        m_strLoggingName = strLoggingName
        m_strKey = key
        If strLoggingName IsNot Nothing Then
            LogDebug.LoggingName = strLoggingName
        End If
    End Sub

    ''' <summary>
    ''' A ValidateAPI failure is logged with its full text and rethrown as ApplicationException
    ''' carrying only the message. Connect then fails before m_isConnected is set.
    ''' </summary>
    Private Sub testConnection()
        Try
            m_objConnectionEngine.iMachine.ValidateAPI()
        Catch ex As Exception
            logDebug.LogMessage(String.Format("Could not connect to the EBTAPI service - {0}", ex.ToString), EventLogEntryType.Information, logDebug.LoggingTypeEnum.Info)
            Throw New ApplicationException(String.Format("Could not connect to the EBTAPI service - {0}", ex.Message), ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing before Connect, and the unvalidated engine after a failed Connect, so
    ''' callers check Connected first.
    ''' </summary>
    Friend Function validatedConnectionEngine() As CConnectionEngine
        Return m_objConnectionEngine
    End Function

    ''' <summary>
    ''' With no address, the engine is requested with neither address nor key, so a key set on its
    ''' own is not passed. In both branches Connected becomes True only if testConnection does not
    ''' throw.
    ''' </summary>
    Public Sub Connect()
        If m_ipAddress Is Nothing Then
            m_objConnectionEngine = CConnectionEngine.getConnectionEngine(Nothing, Nothing, m_syncInvokeObject)
            testConnection()
            m_isConnected = True
        Else
            m_objConnectionEngine = CConnectionEngine.getConnectionEngine(m_ipAddress, m_strKey, m_syncInvokeObject)
            testConnection()
            m_isConnected = True
        End If
    End Sub

    Public Property IPAddress As String
        Set(value As String)
            If m_isConnected Then
                Throw New ApplicationException("Cannot change IP address when a connection is active.")
            End If
            If value Is Nothing Then
                Throw (New ApplicationException("The IP address specified is not valid"))
            End If
            Dim ip As New System.Net.IPAddress(New Byte() {127, 0, 0, 1})
            If System.Net.IPAddress.TryParse(value, ip) Then
                m_ipAddress = value
            Else
                Throw (New ApplicationException("The IP address specified is not valid."))
            End If
        End Set
        Get
            Return m_ipAddress
        End Get
    End Property

    Public Property SyncInvokeObject As System.ComponentModel.ISynchronizeInvoke
        Set(value As System.ComponentModel.ISynchronizeInvoke)
            m_syncInvokeObject = value
        End Set
        Get
            Return m_syncInvokeObject
        End Get
    End Property

    Public Property LoggingName As String
        Set(value As String)
            ' Nothing is ignored, keeping the previous name.
            If value IsNot Nothing Then
                m_strLoggingName = value
                LogDebug.LoggingName = value
            End If
        End Set
        Get
            Return m_strLoggingName
        End Get
    End Property

    Public Property Key As String
        Set(value As String)
            ' Fixed once connected, like IPAddress; Nothing is accepted here.
            If m_isConnected Then
                Throw New ApplicationException("Cannot change IP address when a connection is active.")
            End If
            m_strKey = value
        End Set
        Get
            Return m_strKey
        End Get
    End Property

    Public ReadOnly Property Connected As Boolean
        Get
            Return m_isConnected
        End Get
    End Property

End Class
