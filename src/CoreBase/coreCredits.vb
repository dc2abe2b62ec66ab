Namespace Global.CoreBase
    Partial Public Class coreCredits
        Inherits System.Windows.Forms.UserControl
        ''' <summary>
        ''' Raised with no arguments, so handlers learn nothing from the event itself.
        ''' </summary>
        Public Event completedTermsCalculation()
        ''' <summary>
        ''' Each instance starts with its own new contract object, while oLoans stays Nothing until
        ''' a caller assigns it.
        ''' </summary>
        Public Property curContract As New Global.loanBase.unContrato
        Public Property oLoans As Global.loanBase.loanManager
        ''' <summary>
        ''' The members carry the explicit values 2 and 9, not consecutive ones, so any code using
        ''' them depends on those exact numbers.
        ''' </summary>
        Public Enum Columns
            CuotaPrestatoID = 2
            CuotasNumeroRecibo = 9
        End Enum
    End Class

End Namespace
