' Declares the machine I/O contract: callers read one bit, a word or a long word from an I/O area
' chosen by IOTypeEnum and an address index. Input and output bits, words and long words each have
' a change event paired with a registration method. The method takes that event's Key, a client id
' string and an EventRegistrationEnum, so a client names the point it watches, and handlers then
' receive the Key and the new value.
Namespace IO
    Public Interface IIO

        Function GetBitIO(ByVal enIO As Enumerations.IOTypeEnum, ByVal intAddressIndex As Integer, ByVal enBits As Enumerations.BitsEnum) As Enumerations.OnOffStateEnum
        Function GetWordIO(ByVal enIO As Enumerations.IOTypeEnum, ByVal intAddressIndex As Integer) As Integer
        ''' <summary>
        ''' Long-word reads return Integer just like word reads, so a long word is carried in a
        ''' signed 32-bit value.
        ''' </summary>
        Function GetLongWordIO(ByVal enIO As Enumerations.IOTypeEnum, ByVal intAddressIndex As Integer) As Integer

        Event InputBitIOChanged As InputBitIOChange.ChangeDelegate
        Event OutputBitIOChanged As OutputBitIOChange.ChangeDelegate
        Event InputWordIOChanged As InputWordIOChange.ChangeDelegate
        Event OutputWordIOChanged As OutputWordIOChange.ChangeDelegate
        Event InputLongWordIOChanged As InputLongWordIOChange.ChangeDelegate
        Event OutputLongWordIOChanged As OutputLongWordIOChange.ChangeDelegate

        Sub InputBitIOChangeEventRegistration(ByVal rp As InputBitIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)
        Sub InputWordIOChangeEventRegistration(ByVal rp As InputWordIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)
        Sub InputLongWordIOChangeEventRegistration(ByVal rp As InputLongWordIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)
        Sub OutputBitIOChangeEventRegistration(ByVal rp As OutputBitIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)
        Sub OutputWordIOChangeEventRegistration(ByVal rp As OutputWordIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)
        Sub OutputLongWordIOChangeEventRegistration(ByVal rp As OutputLongWordIOChange.Key, ByVal strClientId As String, ByVal ar As Enumerations.EventRegistrationEnum)

    End Interface
End Namespace
