' Exposes numbered common variables as Double values through a count, single and range reads, Add
' and Set writers, and a change event. Clients start and stop tracking of individual variables
' with a Key, a client id and an EventRegistrationEnum.
Namespace Variables
    Public Interface IVariables

        '共通変数的個数を取得する
        Function GetCommonVariableCount() As Integer

        '1つの共通変数の値を取得する
        Function GetCommonVariableValue(ByVal intIndex As Integer) As Double

        '指定的範囲の共通変数の値を取得する
        Function GetCommonVariableValues(ByVal intFromIndex As Integer, ByVal intToIndex As Integer) As Double()

        '1つの共通変数の値に変更値を加える
        Sub AddCommonVariableValue(ByVal intIndex As Integer, ByVal dblValue As Double)

        '1つの共通変数の値に新しい値を設定する
        Sub SetCommonVariableValue(ByVal intIndex As Integer, ByVal dblValue As Double)

        '共通変数的値の変更を通知する
        Event CommonVariableChanged As CommonVariable.ChangedDelegate

        '共通変数的値の変更をトラックする登録と登録解除を行う
        Sub CommonVariableEventRegistration(ByVal rp As CommonVariable.Key, ByVal strClientId As String, ByVal ar As Lorvelio.CMEBTAPI.Enumerations.EventRegistrationEnum)

    End Interface
End Namespace
Namespace Variables.CommonVariable
    ''' <summary>
    ''' Handlers of CommonVariableChanged receive the changed variable's Key and its value as
    ''' Double.
    ''' </summary>
    Public Delegate Sub ChangedDelegate(ByVal e As Key, ByVal currentValue As Double)
End Namespace
