Imports System

#Region "CSpec Class"

''' <summary>
''' Wrapper over the spec interface, plus a version query answered locally.
''' </summary>
Public Class CSpec
    Inherits CBase

    Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_ISpec As Lorvelio.CMEBTAPI.Spec.ISpec
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Throws before reading anything from the connection, so an instance always holds the spec
    ''' interface of a connected machine.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
        m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
        ' A new GUID string is made for each instance, so no two instances share a client id.
        m_strClientId = System.Guid.NewGuid.ToString

        If machConn.Connected = False Then
            Throw New Exception("The connection object supplied has not been connected to a valid NC.")
        End If

        m_ConnectionEngine = machConn.validatedConnectionEngine()
        ' The interface is fetched once here, and every spec query below forwards to it without
        ' its own connection check.
        m_ISpec = m_ConnectionEngine.iSpec
    End Sub

#Region " IDisposable Support "

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(Boolean) method.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

    ''' <summary>
    ''' Only a call with disposing True sets the flag, and repeated calls do nothing more; no
    ''' resource is released here.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposed Then
            If disposing Then
                Me.disposed = True
            End If
        End If
    End Sub

#End Region

    ''' <summary>
    ''' The spec code is addressed by index and bit number, both forwarded unchecked. The result is
    ''' that single bit as a Boolean.
    ''' </summary>
    Public Function GetBSpecCode(ByVal intBSpecCodeIndex As Integer, ByVal intBit As Integer) As Boolean
        Return m_ISpec.GetBSpecCode(intBSpecCodeIndex, intBit)
    End Function

    Public Function GetMachineName() As String
        Return m_ISpec.GetMachineName
    End Function

    Public Function GetMachineSerialNumber() As String
        Return m_ISpec.GetMachineSerialNumber
    End Function

    ''' <summary>
    ''' The option is chosen by enumeration value rather than by index and bit, and the answer is a
    ''' single Boolean.
    ''' </summary>
    Public Function GetOptionSpecCode(ByVal enValue As Enumerations.OptionSpecEnum) As Boolean
        Return m_ISpec.GetOptionSpecCode(enValue)
    End Function

    Public Function GetSpecCode(ByVal intSpecCodeIndex As Integer, ByVal intBit As Integer) As Boolean
        Return m_ISpec.GetSpecCode(intSpecCodeIndex, intBit)
    End Function

    ''' <summary>
    ''' Answered without the machine, from the version of the assembly that holds this code.
    ''' </summary>
    Public Function GetInterfaceVersion() As String
        Dim strReturn As String = ""

        Try
            Dim version As System.Version

            SyncLock System.Threading.Thread.CurrentThread
                version = System.Reflection.Assembly.GetExecutingAssembly.GetName().Version

                strReturn = String.Format("{0}.{1}.{2}.{3}", version.Major.ToString, version.Minor.ToString, version.Build.ToString, version.Revision.ToString)
            End SyncLock

        Catch e As Exception
        End Try

        ' If any step above throws, the exception is dropped and an empty string is returned.
        Return strReturn
    End Function

End Class

#End Region
