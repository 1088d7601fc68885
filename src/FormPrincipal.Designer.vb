<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormPrincipal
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormPrincipal))
        Me.PicBoxImportar = New System.Windows.Forms.PictureBox()
        Me.PicBoxGenerar = New System.Windows.Forms.PictureBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PicBoxImportar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxGenerar, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PicBoxImportar
        '
        Me.PicBoxImportar.BackColor = System.Drawing.Color.Transparent
        Me.PicBoxImportar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBoxImportar.Location = New System.Drawing.Point(91, 177)
        Me.PicBoxImportar.Name = "PicBoxImportar"
        Me.PicBoxImportar.Size = New System.Drawing.Size(207, 206)
        Me.PicBoxImportar.TabIndex = 0
        Me.PicBoxImportar.TabStop = False
        '
        'PicBoxGenerar
        '
        Me.PicBoxGenerar.BackColor = System.Drawing.Color.Transparent
        Me.PicBoxGenerar.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PicBoxGenerar.Location = New System.Drawing.Point(499, 177)
        Me.PicBoxGenerar.Name = "PicBoxGenerar"
        Me.PicBoxGenerar.Size = New System.Drawing.Size(206, 206)
        Me.PicBoxGenerar.TabIndex = 1
        Me.PicBoxGenerar.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox1.Location = New System.Drawing.Point(755, 11)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 27)
        Me.PictureBox1.TabIndex = 2
        Me.PictureBox1.TabStop = False
        '
        'FormPrincipal
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImage = My.Resources.Resources.portadaIT_LLuvia
        Me.ClientSize = New System.Drawing.Size(798, 498)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.PicBoxGenerar)
        Me.Controls.Add(Me.PicBoxImportar)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "FormPrincipal"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "IT-LLUVIA"
        CType(Me.PicBoxImportar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxGenerar, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PicBoxImportar As System.Windows.Forms.PictureBox
    Friend WithEvents PicBoxGenerar As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
