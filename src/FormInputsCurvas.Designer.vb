<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormInputsCurvas
    Inherits ALRILIA.FormGeneral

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormInputsCurvas))
        Me.PBoxAyudaExcel = New System.Windows.Forms.PictureBox()
        Me.btnShpCuenca = New System.Windows.Forms.Button()
        Me.btnRegistros = New System.Windows.Forms.Button()
        Me.txtShpCuenca = New System.Windows.Forms.TextBox()
        Me.txtRegistros = New System.Windows.Forms.TextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.BtnContinuar = New System.Windows.Forms.PictureBox()
        CType(Me.PBoxAyudaExcel, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PBoxAyudaExcel
        '
        Me.PBoxAyudaExcel.BackColor = System.Drawing.Color.Transparent
        Me.PBoxAyudaExcel.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PBoxAyudaExcel.Location = New System.Drawing.Point(573, 118)
        Me.PBoxAyudaExcel.Name = "PBoxAyudaExcel"
        Me.PBoxAyudaExcel.Size = New System.Drawing.Size(46, 47)
        Me.PBoxAyudaExcel.TabIndex = 6
        Me.PBoxAyudaExcel.TabStop = False
        '
        'btnShpCuenca
        '
        Me.btnShpCuenca.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnShpCuenca.Location = New System.Drawing.Point(496, 228)
        Me.btnShpCuenca.Name = "btnShpCuenca"
        Me.btnShpCuenca.Size = New System.Drawing.Size(28, 26)
        Me.btnShpCuenca.TabIndex = 3
        Me.btnShpCuenca.Text = "..."
        Me.btnShpCuenca.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnShpCuenca.UseVisualStyleBackColor = True
        '
        'btnRegistros
        '
        Me.btnRegistros.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.btnRegistros.Location = New System.Drawing.Point(496, 128)
        Me.btnRegistros.Name = "btnRegistros"
        Me.btnRegistros.Size = New System.Drawing.Size(28, 25)
        Me.btnRegistros.TabIndex = 2
        Me.btnRegistros.Text = "..."
        Me.btnRegistros.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnRegistros.UseVisualStyleBackColor = True
        '
        'txtShpCuenca
        '
        Me.txtShpCuenca.Location = New System.Drawing.Point(77, 229)
        Me.txtShpCuenca.Multiline = True
        Me.txtShpCuenca.Name = "txtShpCuenca"
        Me.txtShpCuenca.Size = New System.Drawing.Size(424, 25)
        Me.txtShpCuenca.TabIndex = 1
        '
        'txtRegistros
        '
        Me.txtRegistros.Location = New System.Drawing.Point(77, 129)
        Me.txtRegistros.Multiline = True
        Me.txtRegistros.Name = "txtRegistros"
        Me.txtRegistros.Size = New System.Drawing.Size(424, 24)
        Me.txtRegistros.TabIndex = 0
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(42, 452)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(447, 19)
        Me.ProgressBar1.TabIndex = 37
        Me.ProgressBar1.Visible = False
        '
        'BtnContinuar
        '
        Me.BtnContinuar.BackColor = System.Drawing.Color.Transparent
        Me.BtnContinuar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnContinuar.Location = New System.Drawing.Point(663, 443)
        Me.BtnContinuar.Name = "BtnContinuar"
        Me.BtnContinuar.Size = New System.Drawing.Size(111, 39)
        Me.BtnContinuar.TabIndex = 49
        Me.BtnContinuar.TabStop = False
        '
        'FormInputsCurvas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.BtnContinuar)
        Me.Controls.Add(Me.PBoxAyudaExcel)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.btnShpCuenca)
        Me.Controls.Add(Me.btnRegistros)
        Me.Controls.Add(Me.txtShpCuenca)
        Me.Controls.Add(Me.txtRegistros)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormInputsCurvas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = " Generar Curvas PADF"
        Me.Controls.SetChildIndex(Me.txtRegistros, 0)
        Me.Controls.SetChildIndex(Me.txtShpCuenca, 0)
        Me.Controls.SetChildIndex(Me.btnRegistros, 0)
        Me.Controls.SetChildIndex(Me.btnShpCuenca, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar1, 0)
        Me.Controls.SetChildIndex(Me.PBoxAyudaExcel, 0)
        Me.Controls.SetChildIndex(Me.BtnContinuar, 0)
        CType(Me.PBoxAyudaExcel, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnShpCuenca As System.Windows.Forms.Button
    Friend WithEvents btnRegistros As System.Windows.Forms.Button
    Friend WithEvents txtShpCuenca As System.Windows.Forms.TextBox
    Friend WithEvents txtRegistros As System.Windows.Forms.TextBox
    Friend WithEvents PBoxAyudaExcel As System.Windows.Forms.PictureBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BtnContinuar As System.Windows.Forms.PictureBox
End Class
