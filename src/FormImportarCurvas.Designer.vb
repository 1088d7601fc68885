<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormImportarCurvas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormImportarCurvas))
        Me.BtnMallaCentros = New System.Windows.Forms.Button()
        Me.TextBoxMallaCentros = New System.Windows.Forms.TextBox()
        Me.BtnShape = New System.Windows.Forms.Button()
        Me.TxtShape = New System.Windows.Forms.TextBox()
        Me.BtnArchivoEntrada = New System.Windows.Forms.Button()
        Me.TxtEntrada = New System.Windows.Forms.TextBox()
        Me.BtnSiguiente = New System.Windows.Forms.PictureBox()
        CType(Me.BtnSiguiente, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BtnMallaCentros
        '
        Me.BtnMallaCentros.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnMallaCentros.Location = New System.Drawing.Point(492, 328)
        Me.BtnMallaCentros.Name = "BtnMallaCentros"
        Me.BtnMallaCentros.Size = New System.Drawing.Size(29, 24)
        Me.BtnMallaCentros.TabIndex = 5
        Me.BtnMallaCentros.Text = "..."
        Me.BtnMallaCentros.UseVisualStyleBackColor = True
        '
        'TextBoxMallaCentros
        '
        Me.TextBoxMallaCentros.AllowDrop = True
        Me.TextBoxMallaCentros.Location = New System.Drawing.Point(78, 328)
        Me.TextBoxMallaCentros.Multiline = True
        Me.TextBoxMallaCentros.Name = "TextBoxMallaCentros"
        Me.TextBoxMallaCentros.Size = New System.Drawing.Size(420, 24)
        Me.TextBoxMallaCentros.TabIndex = 2
        '
        'BtnShape
        '
        Me.BtnShape.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnShape.Location = New System.Drawing.Point(492, 229)
        Me.BtnShape.Name = "BtnShape"
        Me.BtnShape.Size = New System.Drawing.Size(29, 24)
        Me.BtnShape.TabIndex = 4
        Me.BtnShape.Text = "..."
        Me.BtnShape.UseVisualStyleBackColor = True
        '
        'TxtShape
        '
        Me.TxtShape.AllowDrop = True
        Me.TxtShape.Location = New System.Drawing.Point(78, 229)
        Me.TxtShape.Multiline = True
        Me.TxtShape.Name = "TxtShape"
        Me.TxtShape.Size = New System.Drawing.Size(420, 24)
        Me.TxtShape.TabIndex = 1
        '
        'BtnArchivoEntrada
        '
        Me.BtnArchivoEntrada.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.BtnArchivoEntrada.Location = New System.Drawing.Point(492, 129)
        Me.BtnArchivoEntrada.Name = "BtnArchivoEntrada"
        Me.BtnArchivoEntrada.Size = New System.Drawing.Size(29, 24)
        Me.BtnArchivoEntrada.TabIndex = 3
        Me.BtnArchivoEntrada.Text = "..."
        Me.BtnArchivoEntrada.UseVisualStyleBackColor = True
        '
        'TxtEntrada
        '
        Me.TxtEntrada.AllowDrop = True
        Me.TxtEntrada.Location = New System.Drawing.Point(78, 129)
        Me.TxtEntrada.Multiline = True
        Me.TxtEntrada.Name = "TxtEntrada"
        Me.TxtEntrada.Size = New System.Drawing.Size(420, 24)
        Me.TxtEntrada.TabIndex = 0
        '
        'BtnSiguiente
        '
        Me.BtnSiguiente.BackColor = System.Drawing.Color.Transparent
        Me.BtnSiguiente.Cursor = System.Windows.Forms.Cursors.Hand
        Me.BtnSiguiente.Location = New System.Drawing.Point(659, 443)
        Me.BtnSiguiente.Name = "BtnSiguiente"
        Me.BtnSiguiente.Size = New System.Drawing.Size(115, 39)
        Me.BtnSiguiente.TabIndex = 26
        Me.BtnSiguiente.TabStop = False
        '
        'FormImportarCurvas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = CType(resources.GetObject("$this.BackgroundImage"), System.Drawing.Image)
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.BtnSiguiente)
        Me.Controls.Add(Me.BtnMallaCentros)
        Me.Controls.Add(Me.TextBoxMallaCentros)
        Me.Controls.Add(Me.BtnShape)
        Me.Controls.Add(Me.TxtShape)
        Me.Controls.Add(Me.BtnArchivoEntrada)
        Me.Controls.Add(Me.TxtEntrada)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormImportarCurvas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "IT-LLUVIA"
        Me.Controls.SetChildIndex(Me.TxtEntrada, 0)
        Me.Controls.SetChildIndex(Me.BtnArchivoEntrada, 0)
        Me.Controls.SetChildIndex(Me.TxtShape, 0)
        Me.Controls.SetChildIndex(Me.BtnShape, 0)
        Me.Controls.SetChildIndex(Me.TextBoxMallaCentros, 0)
        Me.Controls.SetChildIndex(Me.BtnMallaCentros, 0)
        Me.Controls.SetChildIndex(Me.BtnSiguiente, 0)
        CType(Me.BtnSiguiente, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BtnMallaCentros As System.Windows.Forms.Button
    Friend WithEvents TextBoxMallaCentros As System.Windows.Forms.TextBox
    Friend WithEvents BtnShape As System.Windows.Forms.Button
    Friend WithEvents TxtShape As System.Windows.Forms.TextBox
    Friend WithEvents BtnArchivoEntrada As System.Windows.Forms.Button
    Friend WithEvents TxtEntrada As System.Windows.Forms.TextBox
    Friend WithEvents BtnSiguiente As System.Windows.Forms.PictureBox


End Class
