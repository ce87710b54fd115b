' Carries a read's outcome: whether it completed and any exception raised.
Namespace Taldetra.Catalog

	Public Class ReadCompletedEventArgs

		Public Property Exception() As Exception
		Public Property ReadCompleted As Boolean
	End Class

End Namespace
