Partial Class LoanControl
    Inherits CoreBase.coreCredits

#Region "Windows Form Designer generated code "
#End Region

End Class
