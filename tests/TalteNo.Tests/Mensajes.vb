Imports System.Reflection

''' <summary>
''' Closes the program's message boxes as they appear and keeps their text, so that tests can run
''' code that informs the user with MsgBox. A box that asks Yes/No is answered with the button
''' closing gives (Cancel). A client picker or the notes window shown modally is closed without a choice.
''' </summary>
Public Class Mensajes
    Implements IDisposable
    Public ReadOnly Textos As New List(Of String)
    Private WithEvents reloj As New Timer With {.Interval = 100}

    Public Sub New()
        reloj.Start()
    End Sub

    Private Sub reloj_Tick(sender As Object, e As EventArgs) Handles reloj.Tick
        For Each ventana As Form In Application.OpenForms.Cast(Of Form).ToList
            If ventana.GetType().Name = "MessageBoxForm" Then
                Textos.Add(CStr(ventana.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(ventana)))
                ventana.Close()
            ElseIf (TypeOf ventana Is CoreBase.frmItemList OrElse TypeOf ventana Is CoreBase.frmAnotaciones) AndAlso ventana.Modal Then
                ventana.Close()
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        reloj.Dispose()
    End Sub
End Class
