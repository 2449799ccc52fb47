Namespace Structures
    ''' <summary>
    ''' Serializable so remoting copies it by value; Dim fields are Public.
    ''' </summary>
    <Serializable()> _
    Public Structure ToolProperty
        Dim intToolNo As Integer  'Tool number
        Dim strToolKind As String  'Tool type
    End Structure
End Namespace
