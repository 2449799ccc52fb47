Imports System.Threading
Imports Xunit

''' <summary>
''' Starts the controller-service stand-in (stubs/ControllerService) for the tests, with a key on
''' TCP, and gives them its operator console and what it prints.
''' </summary>
Public Class StandIn
  Implements IDisposable

  Public Const Key As String = "stand-in key"
  Private ReadOnly m_process As Process
  Private ReadOnly m_output As New List(Of String)

  Public Sub New()
    Dim exe As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ControllerService.exe")
    m_process = Process.Start(New ProcessStartInfo("mono", String.Format("""{0}"" --key ""{1}""", exe, Key)) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
    AddHandler m_process.OutputDataReceived, Sub(sender, e)
                                               SyncLock m_output
                                                 If e.Data IsNot Nothing Then m_output.Add(e.Data)
                                               End SyncLock
                                             End Sub
    m_process.BeginOutputReadLine()
    WaitFor(Function() Output.Any(Function(line) line.StartsWith("Controller service stand-in")))
  End Sub

  ''' <summary>Operator input, line by line; returns once the stand-in has taken every line.</summary>
  Public Sub Input(ByVal ParamArray lines() As String)
    Dim taken As Integer = Output.Count(Function(line) line.StartsWith("Taken: "))
    For Each line As String In lines
      m_process.StandardInput.WriteLine(line)
    Next
    m_process.StandardInput.Flush()
    WaitFor(Function() Output.Count(Function(line) line.StartsWith("Taken: ")) >= taken + lines.Length)
  End Sub

  ''' <summary>Waits until the stand-in has printed this line.</summary>
  Public Sub Printed(ByVal line As String)
    WaitFor(Function() Output.Contains(line))
  End Sub

  Public ReadOnly Property Output As String()
    Get
      SyncLock m_output
        Return m_output.ToArray()
      End SyncLock
    End Get
  End Property

  ''' <summary>A connection to the local service, over IPC.</summary>
  Public Shared Function Connection() As CMachineConnection
    Dim machine As New CMachineConnection(Nothing)
    machine.Connect()
    Return machine
  End Function

  Public Shared Sub WaitFor(ByVal condition As Func(Of Boolean))
    Dim deadline As DateTime = DateTime.Now.AddSeconds(20)
    While Not condition()
      If DateTime.Now > deadline Then Throw New TimeoutException("The stand-in did not answer in time.")
      Thread.Sleep(20)
    End While
  End Sub

  ''' <summary>
  ''' Runs body(arg) in an AppDomain of its own and returns its result: each domain holds one
  ''' connection engine, as a program does.
  ''' </summary>
  Public Shared Function InOwnDomain(ByVal body As Func(Of String, Object), ByVal arg As String) As Object
    Dim domain As AppDomain = AppDomain.CreateDomain(Guid.NewGuid().ToString(), Nothing, AppDomain.CurrentDomain.SetupInformation)
    domain.DoCallBack(AddressOf New DomainJob With {.Body = body, .Arg = arg}.Run)
    Return domain.GetData("result")
  End Function

  <Serializable()>
  Private Class DomainJob
    Public Body As Func(Of String, Object)
    Public Arg As String
    Public Sub Run()
      AppDomain.CurrentDomain.SetData("result", Body(Arg))
    End Sub
  End Class

  Public Sub Dispose() Implements IDisposable.Dispose
    m_process.Kill()
    m_process.WaitForExit()
  End Sub
End Class

<CollectionDefinition("stand-in")>
Public Class StandInCollection
  Implements ICollectionFixture(Of StandIn)
End Class
