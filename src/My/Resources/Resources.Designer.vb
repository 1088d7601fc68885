Namespace My.Resources

    '''<summary>
    '''  A strongly-typed resource class, for looking up localized strings, etc.
    '''</summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "4.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Private resourceCulture As Global.System.Globalization.CultureInfo

        '''<summary>
        '''  Returns the cached ResourceManager instance used by this class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("ALRILIA.Resources", GetType(Resources).Assembly)
                    resourceMan = temp
                End If
                Return resourceMan
            End Get
        End Property

        '''<summary>
        '''  Overrides the current thread's CurrentUICulture property for all
        '''  resource lookups using this strongly typed resource class.
        '''</summary>
        <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
        Friend Property Culture() As Global.System.Globalization.CultureInfo
            Get
                Return resourceCulture
            End Get
            Set(ByVal value As Global.System.Globalization.CultureInfo)
                resourceCulture = value
            End Set
        End Property

        Friend ReadOnly Property agrTR() As String
            Get
                Return ResourceManager.GetString("agrTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dorvolio() As String
            Get
                Return ResourceManager.GetString("dorvolio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property dorvolioTerminado() As String
            Get
                Return ResourceManager.GetString("dorvolioTerminado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property AnyRegs() As String
            Get
                Return ResourceManager.GetString("AnyRegs", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property archInexistente() As String
            Get
                Return ResourceManager.GetString("archInexistente", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArchivoAyuda() As String
            Get
                Return ResourceManager.GetString("ArchivoAyuda", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArCuenca() As String
            Get
                Return ResourceManager.GetString("ArCuenca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArCuencaContorno() As String
            Get
                Return ResourceManager.GetString("ArCuencaContorno", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArCurvas() As String
            Get
                Return ResourceManager.GetString("ArCurvas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArMalla() As String
            Get
                Return ResourceManager.GetString("ArMalla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ArRegistrosLluvia() As String
            Get
                Return ResourceManager.GetString("ArRegistrosLluvia", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property cancelado() As String
            Get
                Return ResourceManager.GetString("cancelado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property DialogoSalvarCancelado() As String
            Get
                Return ResourceManager.GetString("DialogoSalvarCancelado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ejecucionInterrumpida() As String
            Get
                Return ResourceManager.GetString("ejecucionInterrumpida", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property errorDesconocido() As String
            Get
                Return ResourceManager.GetString("errorDesconocido", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EstProc() As String
            Get
                Return ResourceManager.GetString("EstProc", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property eventos() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("eventos", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property EvtSel() As String
            Get
                Return ResourceManager.GetString("EvtSel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property faltaArchivo() As String
            Get
                Return ResourceManager.GetString("faltaArchivo", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroDorvolio() As String
            Get
                Return ResourceManager.GetString("filtroDorvolio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroArchivoExcel() As String
            Get
                Return ResourceManager.GetString("filtroArchivoExcel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroArchivoShape() As String
            Get
                Return ResourceManager.GetString("filtroArchivoShape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroCurvas() As String
            Get
                Return ResourceManager.GetString("filtroCurvas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroMalla() As String
            Get
                Return ResourceManager.GetString("filtroMalla", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property filtroResultadoCurvas() As String
            Get
                Return ResourceManager.GetString("filtroResultadoCurvas", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property generador() As String
            Get
                Return ResourceManager.GetString("generador", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Grid() As String
            Get
                Return ResourceManager.GetString("Grid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ingTR() As String
            Get
                Return ResourceManager.GetString("ingTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property logoIxledor() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logoIxledor", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property logoIxledor2() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("logoIxledor2", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property NoEventos() As String
            Get
                Return ResourceManager.GetString("NoEventos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property padf() As String
            Get
                Return ResourceManager.GetString("padf", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property portadaIT_LLuvia() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("portadaIT_LLuvia", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property procesando() As String
            Get
                Return ResourceManager.GetString("procesando", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property shape() As String
            Get
                Return ResourceManager.GetString("shape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property shpNoSoportado() As String
            Get
                Return ResourceManager.GetString("shpNoSoportado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property simulaciones() As String
            Get
                Return ResourceManager.GetString("simulaciones", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property terminado() As String
            Get
                Return ResourceManager.GetString("terminado", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property texto() As String
            Get
                Return ResourceManager.GetString("texto", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tiempoRestante() As String
            Get
                Return ResourceManager.GetString("tiempoRestante", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipDat() As String
            Get
                Return ResourceManager.GetString("ToolTipDat", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipDat2() As String
            Get
                Return ResourceManager.GetString("ToolTipDat2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltipduracion() As String
            Get
                Return ResourceManager.GetString("Tooltipduracion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TooltipEstaciones() As String
            Get
                Return ResourceManager.GetString("TooltipEstaciones", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipGrid() As String
            Get
                Return ResourceManager.GetString("ToolTipGrid", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipNumSim() As String
            Get
                Return ResourceManager.GetString("ToolTipNumSim", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipNumSim2() As String
            Get
                Return ResourceManager.GetString("ToolTipNumSim2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipNumTor() As String
            Get
                Return ResourceManager.GetString("ToolTipNumTor", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipNumTor2() As String
            Get
                Return ResourceManager.GetString("ToolTipNumTor2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipPeriodos() As String
            Get
                Return ResourceManager.GetString("ToolTipPeriodos", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipPMax() As String
            Get
                Return ResourceManager.GetString("ToolTipPMax", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Tooltipppromedio() As String
            Get
                Return ResourceManager.GetString("Tooltipppromedio", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipResolucion() As String
            Get
                Return ResourceManager.GetString("ToolTipResolucion", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipShape() As String
            Get
                Return ResourceManager.GetString("ToolTipShape", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipShpCuenca() As String
            Get
                Return ResourceManager.GetString("ToolTipShpCuenca", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ToolTipTamCel() As String
            Get
                Return ResourceManager.GetString("ToolTipTamCel", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property tormentasTR() As String
            Get
                Return ResourceManager.GetString("tormentasTR", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property TRtext() As String
            Get
                Return ResourceManager.GetString("TRtext", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property version() As String
            Get
                Return ResourceManager.GetString("version", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property xml() As String
            Get
                Return ResourceManager.GetString("xml", resourceCulture)
            End Get
        End Property
    End Module
End Namespace
