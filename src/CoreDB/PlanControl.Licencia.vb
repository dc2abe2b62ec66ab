Namespace Global.CoreDB
    ''' <summary>
    ''' The licence plan of the company. The plan comes from the installation row the program
    ''' loads once a licence has been activated (oConfig.itemsArray); without one the company runs
    ''' as an unlicensed demo.
    ''' </summary>
    Partial Public Class PlanControl
        ''' <summary>Loans an unlicensed company may hold, as the first-run wizard announces.</summary>
        Public Const prestamosSinLicencia As Integer = 5
        ''' <summary>The answer of checkCurrentLicencia when no licence is active.</summary>
        Public Const sinLicencia As Long = 6554365585456L
        ''' <summary>Plan codes of the licensed installations.</summary>
        Private Shared ReadOnly planesConLicencia As Long() = {5050505L, 5050509L}

        Private ReadOnly datos As coreData
        Private ReadOnly items As Object()

        Public Sub New(ByVal datos As coreData, ByVal items As Object())
            Me.datos = datos
            Me.items = items
        End Sub

        ''' <summary>The installation row's plan; 0 when no licence was loaded.</summary>
        Private ReadOnly Property plan As Long
            Get
                If items Is Nothing Then Return 0
                For Each valor As Object In items
                    If TypeOf valor Is Integer OrElse TypeOf valor Is Long Then
                        If Array.IndexOf(planesConLicencia, CLng(valor)) >= 0 Then Return CLng(valor)
                    End If
                Next
                Return 0
            End Get
        End Property

        Public ReadOnly Property checkCurrentLicencia As Long
            Get
                Return If(plan = 0, sinLicencia, plan)
            End Get
        End Property

        Public ReadOnly Property getMaxLoans As Integer
            Get
                Return If(plan = 0, prestamosSinLicencia, Integer.MaxValue)
            End Get
        End Property

        Public ReadOnly Property licenciaCorriente As String
            Get
                Return If(plan = 0, "Sin licencia: demo de " & prestamosSinLicencia & " préstamos.", "Licencia del plan " & plan & ".")
            End Get
        End Property
    End Class
End Namespace
