<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGeneral
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.BtnVolverMenu = New System.Windows.Forms.PictureBox()
        Me.BtnAtras = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.SaveFileDialog1 = New System.Windows.Forms.SaveFileDialog()
        Me.OpenFileDialogInputs = New System.Windows.Forms.OpenFileDialog()
        CType(Me.BtnVolverMenu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnAtras, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnVolverMenu
        '
        Me.BtnVolverMenu.BackColor = System.Drawing.Color.Transparent
        Me.BtnVolverMenu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnVolverMenu.Location = New System.Drawing.Point(393, 442)
        Me.BtnVolverMenu.Name = "BtnVolverMenu"
        Me.BtnVolverMenu.Size = New System.Drawing.Size(110, 40)
        Me.BtnVolverMenu.TabIndex = 48
        Me.BtnVolverMenu.TabStop = False
        '
        'BtnAtras
        '
        Me.BtnAtras.BackColor = System.Drawing.Color.Transparent
        Me.BtnAtras.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAtras.Location = New System.Drawing.Point(526, 443)
        Me.BtnAtras.Name = "BtnAtras"
        Me.BtnAtras.Size = New System.Drawing.Size(112, 39)
        Me.BtnAtras.TabIndex = 47
        Me.BtnAtras.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.ForeColor = System.Drawing.Color.DimGray
        Me.ToolTip1.InitialDelay = 200
        Me.ToolTip1.IsBalloon = True
        Me.ToolTip1.ReshowDelay = 100
        Me.ToolTip1.ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
        Me.ToolTip1.ToolTipTitle = "Ayuda"
        '
        'SaveFileDialog1
        '
        '
        'OpenFileDialogInputs
        '
        Me.OpenFileDialogInputs.FileName = "OpenFileDialog1"
        '
        'FormGeneral
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.BtnVolverMenu)
        Me.Controls.Add(Me.BtnAtras)
        Me.Name = "FormGeneral"
        Me.Text = "FormGeneral"
        CType(Me.BtnVolverMenu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnAtras, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents BtnVolverMenu As System.Windows.Forms.PictureBox
    Friend WithEvents BtnAtras As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents OpenFileDialogInputs As OpenFileDialog
End Class
