Imports Lorvelio.CMEBTAPI.Enumerations

Namespace Coolant
	''' <summary>
	''' CoolantClass Interface
	''' </summary>
	Public Interface ICoolant
		''' <summary>
		''' Returns the current NC chip flush setting.
		''' </summary>
		Function GetChipFlushCondition() As Enumerations.OnOffEnum


	End Interface
End Namespace
