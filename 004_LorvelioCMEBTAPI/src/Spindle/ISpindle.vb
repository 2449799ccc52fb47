' Reads spindle state, commanded and actual spindle rate, override and its maximum, oil-mist
' condition and load; this interface declares no change events.
Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Spindle
  Public Interface ISpindle


    Function GetSpindleState() As SpindleStateEnum

    Function GetCommandSpindlerate() As Integer

    Function GetActualSpindlerate() As Integer

    Function GetSpindlerateOverride() As Integer

    Function GetMaxSpindlerateOverride() As Integer

    Function GetOilMistCondition() As OnOffEnum

    Function GetSpindleLoad() As Integer

  End Interface

End Namespace
