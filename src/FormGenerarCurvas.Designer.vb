<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormGenerarCurvas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormGenerarCurvas))
        Me.LblProgreso = New System.Windows.Forms.Label()
        Me.BtnAddTR = New System.Windows.Forms.PictureBox()
        Me.BtnDeleteTR = New System.Windows.Forms.PictureBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.ckBxMapa = New System.Windows.Forms.CheckBox()
        Me.clistTR = New System.Windows.Forms.CheckedListBox()
        Me.BtnContinuar = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        CType(Me.BtnAddTR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnDeleteTR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LblProgreso
        '
        Me.LblProgreso.AutoSize = True
        Me.LblProgreso.BackColor = System.Drawing.Color.Transparent
        Me.LblProgreso.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProgreso.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.LblProgreso.Location = New System.Drawing.Point(46, 447)
        Me.LblProgreso.Name = "LblProgreso"
        Me.LblProgreso.Size = New System.Drawing.Size(0, 14)
        Me.LblProgreso.TabIndex = 36
        '
        'BtnAddTR
        '
        Me.BtnAddTR.BackColor = System.Drawing.Color.Transparent
        Me.BtnAddTR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnAddTR.Location = New System.Drawing.Point(432, 126)
        Me.BtnAddTR.Name = "BtnAddTR"
        Me.BtnAddTR.Size = New System.Drawing.Size(39, 29)
        Me.BtnAddTR.TabIndex = 9
        Me.BtnAddTR.TabStop = False
        '
        'BtnDeleteTR
        '
        Me.BtnDeleteTR.BackColor = System.Drawing.Color.Transparent
        Me.BtnDeleteTR.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnDeleteTR.Location = New System.Drawing.Point(432, 159)
        Me.BtnDeleteTR.Name = "BtnDeleteTR"
        Me.BtnDeleteTR.Size = New System.Drawing.Size(39, 21)
        Me.BtnDeleteTR.TabIndex = 8
        Me.BtnDeleteTR.TabStop = False
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(42, 453)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(321, 19)
        Me.ProgressBar1.TabIndex = 7
        Me.ProgressBar1.Visible = False
        '
        'ckBxMapa
        '
        Me.ckBxMapa.AutoSize = True
        Me.ckBxMapa.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.ckBxMapa.Location = New System.Drawing.Point(71, 366)
        Me.ckBxMapa.Name = "ckBxMapa"
        Me.ckBxMapa.Size = New System.Drawing.Size(15, 14)
        Me.ckBxMapa.TabIndex = 4
        Me.ckBxMapa.UseVisualStyleBackColor = True
        '
        'clistTR
        '
        Me.clistTR.CheckOnClick = True
        Me.clistTR.Font = New System.Drawing.Font("Verdana", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clistTR.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.clistTR.FormattingEnabled = True
        Me.clistTR.Location = New System.Drawing.Point(70, 124)
        Me.clistTR.Name = "clistTR"
        Me.clistTR.Size = New System.Drawing.Size(350, 220)
        Me.clistTR.TabIndex = 1
        '
        'BtnContinuar
        '
        Me.BtnContinuar.BackColor = System.Drawing.Color.Transparent
        Me.BtnContinuar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnContinuar.Location = New System.Drawing.Point(666, 442)
        Me.BtnContinuar.Name = "BtnContinuar"
        Me.BtnContinuar.Size = New System.Drawing.Size(100, 40)
        Me.BtnContinuar.TabIndex = 49
        Me.BtnContinuar.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Verdana", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.Label1.Location = New System.Drawing.Point(92, 364)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(0, 17)
        Me.Label1.TabIndex = 50
        '
        'FormGenerarCurvas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.BtnContinuar)
        Me.Controls.Add(Me.LblProgreso)
        Me.Controls.Add(Me.ProgressBar1)
        Me.Controls.Add(Me.BtnDeleteTR)
        Me.Controls.Add(Me.BtnAddTR)
        Me.Controls.Add(Me.clistTR)
        Me.Controls.Add(Me.ckBxMapa)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormGenerarCurvas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Genera Curvas PADF"
        Me.Controls.SetChildIndex(Me.ckBxMapa, 0)
        Me.Controls.SetChildIndex(Me.clistTR, 0)
        Me.Controls.SetChildIndex(Me.BtnAddTR, 0)
        Me.Controls.SetChildIndex(Me.BtnDeleteTR, 0)
        Me.Controls.SetChildIndex(Me.ProgressBar1, 0)
        Me.Controls.SetChildIndex(Me.LblProgreso, 0)
        Me.Controls.SetChildIndex(Me.BtnContinuar, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        CType(Me.BtnAddTR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnDeleteTR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ckBxMapa As System.Windows.Forms.CheckBox
    Friend WithEvents clistTR As System.Windows.Forms.CheckedListBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents BtnAddTR As System.Windows.Forms.PictureBox
    Friend WithEvents BtnDeleteTR As System.Windows.Forms.PictureBox
    Friend WithEvents LblProgreso As System.Windows.Forms.Label
    Friend WithEvents BtnContinuar As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
