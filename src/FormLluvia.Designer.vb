<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormLluvia
    Inherits FormGeneral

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormLluvia))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.lblBar = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.txtNoDeTormentas = New System.Windows.Forms.MaskedTextBox()
        Me.txtNoDeSimulaciones = New System.Windows.Forms.MaskedTextBox()
        Me.txtDx = New System.Windows.Forms.MaskedTextBox()
        Me.txtDy = New System.Windows.Forms.MaskedTextBox()
        Me.BtnGenerarDORVOLIO = New System.Windows.Forms.PictureBox()
        Me.TooltipRes = New System.Windows.Forms.PictureBox()
        Me.TxtNy = New System.Windows.Forms.Label()
        Me.TxtNx = New System.Windows.Forms.Label()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.BtnGenerarDORVOLIO, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TooltipRes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(42, 451)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(331, 18)
        Me.ProgressBar1.TabIndex = 29
        Me.ProgressBar1.Visible = False
        '
        'lblBar
        '
        Me.lblBar.AutoSize = True
        Me.lblBar.BackColor = System.Drawing.Color.Transparent
        Me.lblBar.ForeColor = System.Drawing.Color.DimGray
        Me.lblBar.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.lblBar.Location = New System.Drawing.Point(46, 473)
        Me.lblBar.Name = "lblBar"
        Me.lblBar.Size = New System.Drawing.Size(0, 13)
        Me.lblBar.TabIndex = 30
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.PictureBox1.Location = New System.Drawing.Point(418, 63)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(339, 364)
        Me.PictureBox1.TabIndex = 31
        Me.PictureBox1.TabStop = False
        '
        'txtNoDeTormentas
        '
        Me.txtNoDeTormentas.Location = New System.Drawing.Point(69, 120)
        Me.txtNoDeTormentas.Mask = "00000"
        Me.txtNoDeTormentas.Name = "txtNoDeTormentas"
        Me.txtNoDeTormentas.Size = New System.Drawing.Size(119, 20)
        Me.txtNoDeTormentas.TabIndex = 0
        Me.txtNoDeTormentas.Text = "100"
        Me.txtNoDeTormentas.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNoDeSimulaciones
        '
        Me.txtNoDeSimulaciones.Location = New System.Drawing.Point(69, 194)
        Me.txtNoDeSimulaciones.Mask = "00000"
        Me.txtNoDeSimulaciones.Name = "txtNoDeSimulaciones"
        Me.txtNoDeSimulaciones.Size = New System.Drawing.Size(119, 20)
        Me.txtNoDeSimulaciones.TabIndex = 1
        Me.txtNoDeSimulaciones.Text = "100"
        Me.txtNoDeSimulaciones.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDx
        '
        Me.txtDx.Location = New System.Drawing.Point(108, 281)
        Me.txtDx.Mask = "000000"
        Me.txtDx.Name = "txtDx"
        Me.txtDx.Size = New System.Drawing.Size(90, 20)
        Me.txtDx.TabIndex = 2
        Me.txtDx.Text = "1"
        Me.txtDx.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDy
        '
        Me.txtDy.Location = New System.Drawing.Point(258, 281)
        Me.txtDy.Mask = "000000"
        Me.txtDy.Name = "txtDy"
        Me.txtDy.Size = New System.Drawing.Size(95, 20)
        Me.txtDy.TabIndex = 35
        Me.txtDy.Text = "3"
        Me.txtDy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'BtnGenerarDORVOLIO
        '
        Me.BtnGenerarDORVOLIO.BackColor = System.Drawing.Color.Transparent
        Me.BtnGenerarDORVOLIO.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnGenerarDORVOLIO.Location = New System.Drawing.Point(668, 444)
        Me.BtnGenerarDORVOLIO.Name = "BtnGenerarDORVOLIO"
        Me.BtnGenerarDORVOLIO.Size = New System.Drawing.Size(100, 39)
        Me.BtnGenerarDORVOLIO.TabIndex = 39
        Me.BtnGenerarDORVOLIO.TabStop = False
        '
        'TooltipRes
        '
        Me.TooltipRes.BackColor = System.Drawing.Color.Transparent
        Me.TooltipRes.Location = New System.Drawing.Point(69, 331)
        Me.TooltipRes.Name = "TooltipRes"
        Me.TooltipRes.Size = New System.Drawing.Size(96, 22)
        Me.TooltipRes.TabIndex = 43
        Me.TooltipRes.TabStop = False
        '
        'TxtNy
        '
        Me.TxtNy.AutoSize = True
        Me.TxtNy.BackColor = System.Drawing.Color.Transparent
        Me.TxtNy.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNy.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtNy.Location = New System.Drawing.Point(263, 373)
        Me.TxtNy.Name = "TxtNy"
        Me.TxtNy.Size = New System.Drawing.Size(0, 18)
        Me.TxtNy.TabIndex = 44
        '
        'TxtNx
        '
        Me.TxtNx.AutoSize = True
        Me.TxtNx.BackColor = System.Drawing.Color.Transparent
        Me.TxtNx.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TxtNx.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TxtNx.Location = New System.Drawing.Point(112, 374)
        Me.TxtNx.Name = "TxtNx"
        Me.TxtNx.Size = New System.Drawing.Size(0, 18)
        Me.TxtNx.TabIndex = 45
        '
        'FormLluvia
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.TxtNx)
        Me.Controls.Add(Me.TxtNy)
        Me.Controls.Add(Me.lblBar)
        Me.Controls.Add(Me.TooltipRes)
        Me.Controls.Add(Me.BtnGenerarDORVOLIO)
        Me.Controls.Add(Me.txtDy)
        Me.Controls.Add(Me.txtDx)
        Me.Controls.Add(Me.txtNoDeSimulaciones)
        Me.Controls.Add(Me.txtNoDeTormentas)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormLluvia"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IT-LLUVIA"
        Me.Controls.SetChildIndex(Me.ProgressBar1, 0)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.txtNoDeTormentas, 0)
        Me.Controls.SetChildIndex(Me.txtNoDeSimulaciones, 0)
        Me.Controls.SetChildIndex(Me.txtDx, 0)
        Me.Controls.SetChildIndex(Me.txtDy, 0)
        Me.Controls.SetChildIndex(Me.BtnGenerarDORVOLIO, 0)
        Me.Controls.SetChildIndex(Me.TooltipRes, 0)
        Me.Controls.SetChildIndex(Me.lblBar, 0)
        Me.Controls.SetChildIndex(Me.TxtNy, 0)
        Me.Controls.SetChildIndex(Me.TxtNx, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.BtnGenerarDORVOLIO, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TooltipRes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents lblBar As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtNoDeTormentas As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtNoDeSimulaciones As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDx As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtDy As System.Windows.Forms.MaskedTextBox
    Friend WithEvents BtnGenerarDORVOLIO As System.Windows.Forms.PictureBox
    Friend WithEvents TooltipRes As System.Windows.Forms.PictureBox
    Friend WithEvents TxtNy As System.Windows.Forms.Label
    Friend WithEvents TxtNx As System.Windows.Forms.Label

End Class
