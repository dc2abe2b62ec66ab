Namespace Global.loanBase
    ''' <summary>
    ''' One member, Ninguno, whose value 0 is also the enum's default.
    ''' </summary>
    Public Enum cLoan
        Ninguno
    End Enum

End Namespace
