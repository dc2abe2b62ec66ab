Namespace Global.CoreBase
    Partial Public Class coreCredits
        ''' <summary>The credit core that calculates this screen's loans (the control itself).</summary>
        Public Function oCoreCredit() As coreCredits
            Return Me
        End Function
    End Class
End Namespace
