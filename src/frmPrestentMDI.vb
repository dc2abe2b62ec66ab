Public Class frmPrestentMDI

    Private m_ChildFormNumber As Integer

    Private Sub ShowNewForm(ByVal sender As Object, ByVal e As EventArgs)
        ' Create a new instance of the form to be opened.
        Dim ChildForm As New System.Windows.Forms.Form
        ' Make it a child of this MDI form before showing it.
        ChildForm.MdiParent = Me

        ' The count never resets, so closing windows does not reuse their numbers.
        m_ChildFormNumber += 1
        ChildForm.Text = "Window " & m_ChildFormNumber

        ChildForm.Show()
    End Sub

    Private Sub CloseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Close all child forms of the parent.
        For Each ChildForm As Form In Me.MdiChildren
            ChildForm.Close()
        Next
    End Sub

    Public Sub New()
        Try
            InitializeComponent()
            ' Must follow InitializeComponent, which sets the designer title; this replaces it
            ' with the product name.
            Text = System.Windows.Forms.Application.ProductName & " Encapsulado"
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
