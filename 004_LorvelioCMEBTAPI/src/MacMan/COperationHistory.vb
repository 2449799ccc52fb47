' Holds the operation-history and operating-history wrappers in the MacMan namespace. It also
' holds COperation, a serializable record of one history entry with data, date and time strings.
' COperationHistory reads single entries or index ranges of operation history, along with current
' and maximum counts. COperatingHistory reads index ranges of today's or previous operating
' figures as integer arrays, one OperatingReportDataEnum figure per call. Both wrappers take their
' interface from a connected CMachineConnection in the constructor and forward each call
' unchanged, so the count and range rules are those of the interface.
Imports System

Namespace MacMan

#Region " COperation Class "

''' <summary>
''' Marked Serializable, so its three private fields are what gets serialized; renaming them changes
''' the serialized form.
''' </summary>
<Serializable()> _
Public Class COperation

	Private m_strData As String
	Private m_strOperationDate As String
	Private m_strTime As String

	Public Property Data() As String
		Get
			Return m_strData
		End Get
		Set(ByVal value As String)
			m_strData = value
		End Set
	End Property

	''' <summary>
	''' Bracketed because Date is a Visual Basic keyword; it holds the operation date as an unparsed
	''' string.
	''' </summary>
	Public Property [Date]() As String
		Get
			Return m_strOperationDate
		End Get
		Set(ByVal value As String)
			m_strOperationDate = value
		End Set
	End Property

	Public Property Time() As String
		Get
			Return m_strTime
		End Get
		Set(ByVal value As String)
			m_strTime = value
		End Set
	End Property

End Class

#End Region


#Region " COperationHistory Class "

Public Class COperationHistory
	Inherits CBase

	Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IOperationHistory As IOperationHistory
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Throws for an unconnected connection before the engine is fetched; otherwise caches the
    ''' operation-history interface for all calls.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
		m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
		m_strClientId = System.Guid.NewGuid.ToString

		If machConn.Connected = False Then
			Throw New Exception("The connection object supplied has not been connected to a valid NC.")
		End If

		m_ConnectionEngine = machConn.validatedConnectionEngine()
		m_IOperationHistory = m_ConnectionEngine.iOperationHistory
	End Sub

#Region " IDisposable Support "

	Public Overloads Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(Boolean) method.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposed Then
			If disposing Then
				Me.disposed = True
			End If
		End If
	End Sub

#End Region

	''' <summary>
	''' Both counts come straight from the interface; neither is cached here, so each call reflects
	''' the history at that moment.
	''' </summary>
	Public Function GetCount() As Integer
		Return m_IOperationHistory.GetCount
	End Function

	Public Function GetMaxCount() As Integer
		Return m_IOperationHistory.GetMaxCount
	End Function

	''' <summary>
	''' Two overloads: one index yields a single COperation, while a from/to pair yields an
	''' ArrayList of entries; indices are not checked here.
	''' </summary>
	Public Function GetOperationHistory(ByVal intIndex As Integer) As COperation
		Return m_IOperationHistory.GetOperationHistory( _
				intIndex)
	End Function

	Public Function GetOperationHistory(ByVal intFromIndex As Integer, _
		   ByVal intToIndex As Integer) As ArrayList
		Return m_IOperationHistory.GetOperationHistory( _
				intFromIndex, _
				intToIndex)
	End Function

End Class

#End Region


#Region " COperatingHistory Class "


Public Class COperatingHistory
	Inherits CBase

	Implements IDisposable

    Private m_ConnectionEngine As CConnectionEngine
    Private disposed As Boolean = False
    Private m_IOperatingHistory As IOperatingHistory
    Private m_enDataUnit As Enumerations.DataUnitEnum
    Private m_strClientId As String

    ''' <summary>
    ''' Same guard as the other wrappers: an unconnected connection throws, otherwise the
    ''' operating-history interface is cached.
    ''' </summary>
    Public Sub New(ByVal machConn As CMachineConnection)
		m_enDataUnit = Enumerations.DataUnitEnum.Unit_mm
		m_strClientId = System.Guid.NewGuid.ToString

		If machConn.Connected = False Then
			Throw New Exception("The connection object supplied has not been connected to a valid NC.")
		End If

		m_ConnectionEngine = machConn.validatedConnectionEngine()
		m_IOperatingHistory = m_ConnectionEngine.iOperatingHistory
	End Sub

#Region " IDisposable Support "

	Public Overloads Sub Dispose() Implements IDisposable.Dispose
		' Do not change this code.  Put cleanup code in Dispose(Boolean) method.
		Dispose(True)
		GC.SuppressFinalize(Me)
	End Sub

	Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
		If Not Me.disposed Then
			If disposing Then
				Me.disposed = True
			End If
		End If
	End Sub

#End Region

	Public Function GetMaxCount() As Integer
		Return m_IOperatingHistory.GetMaxCount
	End Function

	''' <summary>
	''' Returns an integer array for the index range intFromIndex to intToIndex and the figure
	''' chosen by enReportData, forwarded unchecked; GetTodayOperatingHistory below takes the same
	''' arguments for today's data.
	''' </summary>
	Public Function GetPreviousOperatingHistory(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportData As Enumerations.OperatingReportDataEnum) As Integer()
		Return m_IOperatingHistory.GetPreviousOperatingHistory( _
				intFromIndex, _
				intToIndex, _
				enReportData)
	End Function

	Public Function GetTodayOperatingHistory(ByVal intFromIndex As Integer, ByVal intToIndex As Integer, ByVal enReportData As Enumerations.OperatingReportDataEnum) As Integer()
		Return m_IOperatingHistory.GetTodayOperatingHistory( _
				intFromIndex, _
				intToIndex, _
				enReportData)
	End Function

End Class

#End Region

End Namespace
