<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManejarCredentials
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.boxCredentials = New System.Windows.Forms.GroupBox()
        Me.txtUsuario = New System.Windows.Forms.TextBox()
        Me.lnkEntrar = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCurClave = New System.Windows.Forms.TextBox()
        Me.lblCurUser = New System.Windows.Forms.Label()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.boxCredentials.SuspendLayout()
        Me.SuspendLayout()
        '
        'boxCredentials
        '
        Me.boxCredentials.Controls.Add(Me.txtUsuario)
        Me.boxCredentials.Controls.Add(Me.lnkEntrar)
        Me.boxCredentials.Controls.Add(Me.Label2)
        Me.boxCredentials.Controls.Add(Me.Label1)
        Me.boxCredentials.Controls.Add(Me.txtCurClave)
        Me.boxCredentials.Controls.Add(Me.lblCurUser)
        Me.boxCredentials.Location = New System.Drawing.Point(12, 12)
        Me.boxCredentials.Name = "boxCredentials"
        Me.boxCredentials.Size = New System.Drawing.Size(208, 72)
        Me.boxCredentials.TabIndex = 0
        Me.boxCredentials.TabStop = False
        Me.boxCredentials.Text = "Credenciales"
        '
        'txtUsuario
        '
        Me.txtUsuario.Location = New System.Drawing.Point(71, 19)
        Me.txtUsuario.MaxLength = 12
        Me.txtUsuario.Name = "txtUsuario"
        Me.txtUsuario.Size = New System.Drawing.Size(124, 20)
        Me.txtUsuario.TabIndex = 6
        Me.txtUsuario.Visible = False
        '
        'lnkEntrar
        '
        Me.lnkEntrar.AutoSize = True
        Me.lnkEntrar.Location = New System.Drawing.Point(160, 0)
        Me.lnkEntrar.Name = "lnkEntrar"
        Me.lnkEntrar.Size = New System.Drawing.Size(35, 13)
        Me.lnkEntrar.TabIndex = 9
        Me.lnkEntrar.TabStop = True
        Me.lnkEntrar.Text = "Entrar"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(43, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Usuario"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 52)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Clave:"
        '
        'txtCurClave
        '
        Me.txtCurClave.Location = New System.Drawing.Point(71, 45)
        Me.txtCurClave.MaxLength = 12
        Me.txtCurClave.Name = "txtCurClave"
        Me.txtCurClave.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtCurClave.Size = New System.Drawing.Size(124, 20)
        Me.txtCurClave.TabIndex = 2
        '
        'lblCurUser
        '
        Me.lblCurUser.AutoSize = True
        Me.lblCurUser.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCurUser.Location = New System.Drawing.Point(68, 22)
        Me.lblCurUser.Name = "lblCurUser"
        Me.lblCurUser.Size = New System.Drawing.Size(54, 13)
        Me.lblCurUser.TabIndex = 1
        Me.lblCurUser.Text = "Usuario:"
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.lblStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(16, 92)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(0, 13)
        Me.lblStatus.TabIndex = 1
        '
        'frmManejarCredentials
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.GradientInactiveCaption
        Me.ClientSize = New System.Drawing.Size(230, 110)
        Me.Controls.Add(Me.lblStatus)
        Me.Controls.Add(Me.boxCredentials)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmManejarCredentials"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Credenciales"
        Me.boxCredentials.ResumeLayout(False)
        Me.boxCredentials.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents boxCredentials As System.Windows.Forms.GroupBox
    Friend WithEvents lnkEntrar As System.Windows.Forms.LinkLabel
    Friend WithEvents txtUsuario As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCurClave As System.Windows.Forms.TextBox
    Friend WithEvents lblCurUser As System.Windows.Forms.Label
    Friend WithEvents lblStatus As System.Windows.Forms.Label
End Class
