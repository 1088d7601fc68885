<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFormatoExcelCurvas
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFormatoExcelCurvas))
        Me.PanelFormato = New System.Windows.Forms.Panel()
        Me.PicBoxOk = New System.Windows.Forms.PictureBox()
        Me.PicBoxDownload = New System.Windows.Forms.PictureBox()
        Me.PBoxAnterior = New System.Windows.Forms.PictureBox()
        Me.PBoxNext = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelFormato.SuspendLayout()
        CType(Me.PicBoxOk, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PicBoxDownload, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxAnterior, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PBoxNext, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelFormato
        '
        Me.PanelFormato.BackgroundImage = CType(resources.GetObject("PanelFormato.BackgroundImage"), System.Drawing.Image)
        Me.PanelFormato.Controls.Add(Me.PicBoxOk)
        Me.PanelFormato.Controls.Add(Me.PicBoxDownload)
        Me.PanelFormato.Controls.Add(Me.PBoxAnterior)
        Me.PanelFormato.Controls.Add(Me.PBoxNext)
        Me.PanelFormato.Location = New System.Drawing.Point(0, 1)
        Me.PanelFormato.Name = "PanelFormato"
        Me.PanelFormato.Size = New System.Drawing.Size(866, 697)
        Me.PanelFormato.TabIndex = 2
        '
        'PicBoxOk
        '
        Me.PicBoxOk.BackColor = System.Drawing.Color.Transparent
        Me.PicBoxOk.Image = CType(resources.GetObject("PicBoxOk.Image"), System.Drawing.Image)
        Me.PicBoxOk.Location = New System.Drawing.Point(719, 558)
        Me.PicBoxOk.Name = "PicBoxOk"
        Me.PicBoxOk.Size = New System.Drawing.Size(47, 49)
        Me.PicBoxOk.TabIndex = 3
        Me.PicBoxOk.TabStop = False
        '
        'PicBoxDownload
        '
        Me.PicBoxDownload.BackColor = System.Drawing.Color.Transparent
        Me.PicBoxDownload.Image = CType(resources.GetObject("PicBoxDownload.Image"), System.Drawing.Image)
        Me.PicBoxDownload.Location = New System.Drawing.Point(638, 558)
        Me.PicBoxDownload.Name = "PicBoxDownload"
        Me.PicBoxDownload.Size = New System.Drawing.Size(43, 49)
        Me.PicBoxDownload.TabIndex = 2
        Me.PicBoxDownload.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PicBoxDownload, "Descargar Archivo Ejemplo")
        '
        'PBoxAnterior
        '
        Me.PBoxAnterior.BackColor = System.Drawing.Color.Transparent
        Me.PBoxAnterior.Image = CType(resources.GetObject("PBoxAnterior.Image"), System.Drawing.Image)
        Me.PBoxAnterior.Location = New System.Drawing.Point(39, 354)
        Me.PBoxAnterior.Name = "PBoxAnterior"
        Me.PBoxAnterior.Size = New System.Drawing.Size(30, 50)
        Me.PBoxAnterior.TabIndex = 1
        Me.PBoxAnterior.TabStop = False
        '
        'PBoxNext
        '
        Me.PBoxNext.BackColor = System.Drawing.Color.Transparent
        Me.PBoxNext.Image = CType(resources.GetObject("PBoxNext.Image"), System.Drawing.Image)
        Me.PBoxNext.Location = New System.Drawing.Point(783, 354)
        Me.PBoxNext.Name = "PBoxNext"
        Me.PBoxNext.Size = New System.Drawing.Size(32, 50)
        Me.PBoxNext.TabIndex = 0
        Me.PBoxNext.TabStop = False
        '
        'ToolTip1
        '
        Me.ToolTip1.AutoPopDelay = 5000
        Me.ToolTip1.InitialDelay = 100
        Me.ToolTip1.ReshowDelay = 100
        '
        'FormFormatoExcelCurvas
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(865, 699)
        Me.Controls.Add(Me.PanelFormato)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "FormFormatoExcelCurvas"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.PanelFormato.ResumeLayout(False)
        CType(Me.PicBoxOk, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PicBoxDownload, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxAnterior, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PBoxNext, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelFormato As System.Windows.Forms.Panel
    Friend WithEvents PBoxNext As System.Windows.Forms.PictureBox
    Friend WithEvents PBoxAnterior As System.Windows.Forms.PictureBox
    Friend WithEvents PicBoxOk As System.Windows.Forms.PictureBox
    Friend WithEvents PicBoxDownload As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
