Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Spec
  Public Interface ISpec


    Function GetMachineName() As String

    Function GetMachineSerialNumber() As String

    Function GetOptionSpecCode(ByVal enValue As OptionSpecEnum) As Boolean

    ''' <summary>
    ''' Spec and B-spec codes are read one bit at a time by index plus bit number.
    ''' </summary>
    Function GetSpecCode(ByVal intSpecCodeIndex As Integer, ByVal intBit As Integer) As Boolean

    Function GetBSpecCode(ByVal intBSpecCodeIndex As Integer, ByVal intBit As Integer) As Boolean   'Returns the output of the B-code where B-codes that control the funtion of your machine are specified

  End Interface
End Namespace
