<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Eventos
    Inherits ALRILIA.FormGeneral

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Eventos))
        Me.cboxEst = New System.Windows.Forms.ComboBox()
        Me.mtxtDur = New System.Windows.Forms.MaskedTextBox()
        Me.TxtPProm = New System.Windows.Forms.MaskedTextBox()
        Me.txtPmax = New System.Windows.Forms.MaskedTextBox()
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar()
        Me.LblProgreso = New System.Windows.Forms.Label()
        Me.BtnContinuar = New System.Windows.Forms.PictureBox()
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'cboxEst
        '
        Me.cboxEst.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.Suggest
        Me.cboxEst.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboxEst.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboxEst.FormattingEnabled = True
        Me.cboxEst.Location = New System.Drawing.Point(69, 137)
        Me.cboxEst.Name = "cboxEst"
        Me.cboxEst.Size = New System.Drawing.Size(120, 21)
        Me.cboxEst.TabIndex = 0
        '
        'mtxtDur
        '
        Me.mtxtDur.Location = New System.Drawing.Point(69, 229)
        Me.mtxtDur.Mask = "99"
        Me.mtxtDur.Name = "mtxtDur"
        Me.mtxtDur.Size = New System.Drawing.Size(120, 20)
        Me.mtxtDur.TabIndex = 1
        '
        'TxtPProm
        '
        Me.TxtPProm.Location = New System.Drawing.Point(221, 330)
        Me.TxtPProm.Mask = "999"
        Me.TxtPProm.Name = "TxtPProm"
        Me.TxtPProm.Size = New System.Drawing.Size(92, 20)
        Me.TxtPProm.TabIndex = 2
        '
        'txtPmax
        '
        Me.txtPmax.Location = New System.Drawing.Point(534, 330)
        Me.txtPmax.Mask = "999"
        Me.txtPmax.Name = "txtPmax"
        Me.txtPmax.Size = New System.Drawing.Size(91, 20)
        Me.txtPmax.TabIndex = 3
        '
        'ProgressBar1
        '
        Me.ProgressBar1.Location = New System.Drawing.Point(39, 451)
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.Size = New System.Drawing.Size(325, 19)
        Me.ProgressBar1.TabIndex = 34
        Me.ProgressBar1.Visible = False
        '
        'LblProgreso
        '
        Me.LblProgreso.AutoSize = True
        Me.LblProgreso.BackColor = System.Drawing.Color.Transparent
        Me.LblProgreso.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LblProgreso.ForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.LblProgreso.Location = New System.Drawing.Point(43, 454)
        Me.LblProgreso.Name = "LblProgreso"
        Me.LblProgreso.Size = New System.Drawing.Size(0, 14)
        Me.LblProgreso.TabIndex = 35
        '
        'BtnContinuar
        '
        Me.BtnContinuar.BackColor = System.Drawing.Color.Transparent
        Me.BtnContinuar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnContinuar.Location = New System.Drawing.Point(667, 443)
        Me.BtnContinuar.Name = "BtnContinuar"
        Me.BtnContinuar.Size = New System.Drawing.Size(101, 39)
        Me.BtnContinuar.TabIndex = 53
        Me.BtnContinuar.TabStop = False
        '
        'Eventos
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.eventos
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.BtnContinuar)
        Me.Controls.Add(Me.txtPmax)
        Me.Controls.Add(Me.TxtPProm)
        Me.Controls.Add(Me.mtxtDur)
        Me.Controls.Add(Me.cboxEst)
        Me.Controls.Add(Me.LblProgreso)
        Me.Controls.Add(Me.ProgressBar1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Eventos"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "Eventos de las Curvas"
        Me.Controls.SetChildIndex(Me.ProgressBar1, 0)
        Me.Controls.SetChildIndex(Me.LblProgreso, 0)
        Me.Controls.SetChildIndex(Me.cboxEst, 0)
        Me.Controls.SetChildIndex(Me.mtxtDur, 0)
        Me.Controls.SetChildIndex(Me.TxtPProm, 0)
        Me.Controls.SetChildIndex(Me.txtPmax, 0)
        Me.Controls.SetChildIndex(Me.BtnContinuar, 0)
        CType(Me.BtnContinuar, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cboxEst As System.Windows.Forms.ComboBox
    Friend WithEvents mtxtDur As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TxtPProm As System.Windows.Forms.MaskedTextBox
    Friend WithEvents txtPmax As System.Windows.Forms.MaskedTextBox
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents LblProgreso As System.Windows.Forms.Label
    Friend WithEvents BtnContinuar As System.Windows.Forms.PictureBox
End Class
