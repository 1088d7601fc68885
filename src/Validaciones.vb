Imports System.IO

Public Class Validaciones
    ''' <summary>
    ''' Returns True when there is an error, after showing it in a message box. An empty path is
    ''' reported before existence is checked. ruta must not be Nothing.
    ''' </summary>
    Private Function validarRuta(ByVal ruta As String, ByVal parametro As String) As Boolean
        Dim errores As String = ""

        If ruta.Length = 0 Then
            errores = "Especifique el archivo para '" & parametro & "'"
        ElseIf Not My.Computer.FileSystem.FileExists(ruta) Then
            'Validar el nombre de la ruta
            errores = "La ruta '" & ruta & "' no existe."
        End If
        If errores.Length > 0 Then
            MsgBox(errores, MsgBoxStyle.Critical, "Problema de validacion")
            Return True
        Else
            Return False
        End If

    End Function

    Public Function validarArchivo(ByVal ruta As String, ByVal parametro As String) As Boolean
        Return validarRuta(ruta, parametro)
    End Function

    ''' <summary>
    ''' Also True on error. For "Shape" (case-sensitive) each extension in Constantes.extShape must
    ''' exist next to ruta. Any other tipoArchivo checks only ruta itself.
    ''' </summary>
    Public Function validarArchivo(ByVal ruta As String, ByVal parametro As String, ByVal tipoArchivo As String) As Boolean
        Dim errores As Boolean = validarRuta(ruta, parametro)

        If Not errores Then
            Dim exts() As String = {}
            ' For dir\name.ext and an entry e, the file checked is dir\name followed by e, so each
            ' entry needs its own leading dot.
            Dim rutaSinExt As String = Path.Combine(Path.GetDirectoryName(ruta), Path.GetFileNameWithoutExtension(ruta))
            'Seleccionar el conjunto de extensiones de archivos a validar
            Select Case tipoArchivo
                Case Constantes.archivoShape
                    exts = Constantes.extShape
            End Select
            'Verificar cada extensión y ver si el archivo lo tiene, y si no encontro alguna, que informe el error
            '   del contrario, que se haga falso (no hubo error)
            For Each destExt As String In exts
                If Not My.Computer.FileSystem.FileExists(rutaSinExt & destExt) Then
                    MsgBox("El archivo adjunto utilizado para " & parametro & " con la extensión " & destExt & " no se encuentra.", MsgBoxStyle.Critical)
                    ' Stops at the first missing companion, so only one message is shown.
                    Return True
                End If
            Next
        Else
            'Si ya hubo error, no se sigue tratando la validación y se marca como error
            Return True
        End If
        'si llegó hasta acá es porque no hubo error
        Return False
    End Function

End Class
