' Exposes the NC's optional parameters as bits, words and long words by forwarding each call
' unchanged to the optional-parameter interface taken from a connected machine connection. The
' constructor must succeed first. It rejects an unconnected CMachineConnection, then caches the
' connection engine and its interface, which every later call shares. Get methods return whatever
' the interface returns. Set and Add methods pass the index and value through without any checks
' of their own.
Imports System

#Region " COptionalParameter Class "

''' <summary>
''' Wrapper over the optional parameter interface. This class sits in Lorvelio.CMEBTAPI, while the
''' history and report classes sit in Lorvelio.CMEBTAPI.MacMan.
''' </summary>
Public Class COptionalParameter
	Inherits CBase

	Implements IDisposable

	Private m_ConnectionEngine As CConnectionEngine
	Private disposed As Boolean = False
	''' <summary>
	''' Cached once in the constructor from the connection engine; every public method below calls
	''' through it, so it must be set before any of them runs.
	''' </summary>
	Private m_IOptionalParameter As Lorvelio.CMEBTAPI.OptionalParameter.IOptionalParameter
	Private m_enDataUnit As Enumerations.DataUnitEnum
	Private m_strClientId As String

	Public Sub New(ByVal machConn As CMachineConnection)
		m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
		m_strClientId = System.Guid.NewGuid.ToString

		' Checked before the engine is fetched, so an unconnected connection fails here with an
		' exception instead of yielding an interface; a Nothing argument fails on this property
		' access.
		If machConn.Connected = False Then
			Throw New Exception("The connection object supplied has not been connected to a valid NC.")
		End If

		m_ConnectionEngine = machConn.validatedConnectionEngine()
		m_IOptionalParameter = m_ConnectionEngine.iOptionalParameter
	End Sub

#Region " IDisposable Support "

	Public Overloads Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(Boolean) method.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	''' <summary>
	''' Only records that disposal happened, and only when called with True; no field is released,
	''' so the cached interface stays referenced.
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
	''' The Add methods pass index and value to the interface as given; how adding differs from the
	''' matching Set method is decided there, not in this wrapper.
	''' </summary>
	Public Sub AddNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer, ByVal intValue As Integer)
		m_IOptionalParameter.AddNCOptionalParameterLongWord(intLongWordIndex, intValue)
	End Sub

	Public Sub AddNCOptionalParameterWord(ByVal intWordIndex As Integer, ByVal intValue As Integer)
		m_IOptionalParameter.AddNCOptionalParameterWord(intWordIndex, intValue)
	End Sub

	''' <summary>
	''' Addresses a single bit by two numbers, the parameter index and the bit number, both passed
	''' through unchecked, and returns the bit as an OnOffStateEnum.
	''' </summary>
	Public Function GetNCOptionalParameterBit(ByVal intBitIndex As Integer, ByVal intBitNo As Integer) As Enumerations.OnOffStateEnum
		Return m_IOptionalParameter.GetNCOptionalParameterBit(intBitIndex, intBitNo)
	End Function

	Public Function GetNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer) As Integer
		Return m_IOptionalParameter.GetNCOptionalParameterLongWord(intLongWordIndex)
	End Function

	Public Function GetNCOptionalParameterWord(ByVal intWordIndex As Integer) As Integer
		Return m_IOptionalParameter.GetNCOptionalParameterWord(intWordIndex)
	End Function

	Public Sub SetNCOptionalParameterBit(ByVal intBitIndex As Integer, ByVal intBitNo As Integer, ByVal enValue As Enumerations.OnOffStateEnum)
		m_IOptionalParameter.SetNCOptionalParameterBit(intBitIndex, intBitNo, enValue)
	End Sub

	Public Sub SetNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer, ByVal intValue As Integer)
		m_IOptionalParameter.SetNCOptionalParameterLongWord(intLongWordIndex, intValue)
	End Sub

	Public Sub SetNCOptionalParameterWord(ByVal intWordIndex As Integer, ByVal intValue As Integer)
		m_IOptionalParameter.SetNCOptionalParameterWord(intWordIndex, intValue)
	End Sub

End Class

#End Region
