' Holds a three-component single-precision offset, with each component starting at zero.
Namespace Scenario
	Public Class OffsetVector
		Public X As Single = 0.0F
		Public Y As Single = 0.0F
		Public Z As Single = 0.0F
	End Class
End Namespace
