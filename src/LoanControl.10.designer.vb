Partial Class LoanControl
    Inherits CoreBase.coreCredits

End Class
