' Accesses NC optional parameters stored as words, long words and bits. Words and long words are
' addressed by one index and support get, set and add. Bits are addressed by an index plus a bit
' number and support only get and set, using OnOffStateEnum.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace OptionalParameter
  Public Interface IOptionalParameter
    'Optional parameter word type
    Function GetNCOptionalParameterWord(ByVal intWordIndex As Integer) As Integer
    Sub SetNCOptionalParameterWord(ByVal intWordIndex As Integer, ByVal intValue As Integer)
    Sub AddNCOptionalParameterWord(ByVal intWordIndex As Integer, ByVal intValue As Integer)
    Function GetNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer) As Integer
    Sub SetNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer, ByVal intValue As Integer)
    Sub AddNCOptionalParameterLongWord(ByVal intLongWordIndex As Integer, ByVal intValue As Integer)
    Function GetNCOptionalParameterBit(ByVal intBitIndex As Integer, ByVal intBitNo As Integer) As OnOffStateEnum
    Sub SetNCOptionalParameterBit(ByVal intBitIndex As Integer, ByVal intBitNo As Integer, ByVal enValue As OnOffStateEnum)
  End Interface
End Namespace
