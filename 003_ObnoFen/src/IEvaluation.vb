' Evaluation form contract holding a day count and returning one of three enum outcomes.
Option Strict Off
Option Explicit On

Public Interface IEvaluation
	
	
	Enum EvaluationReturn
		eLicenseCode
		eContinue
		eExit
	End Enum
	
	
	Property NumberOfDaysLeft() As Integer
	
	Function ShowEvaluationForm() As EvaluationReturn
	Sub Dispose()

End Interface
