Imports System.Xml
Imports System.Text
Imports System.IO
Imports System.Collections

''' <summary>
''' La clase sirve como herramienta para leer y escribir archivos xml. Princilmente fue diseñada pensando
''' en su utilizacion de configuración de programas. Para facilitar su uso, el metodo implementa un mapa
''' tipo llave-valor, pero asi mismo, se le pueden solicitar datos si conocer su llave.
''' </summary>
Public Class xmlRW
    ''' <summary>
    ''' Keys are element names and values are strings. Hashtable keeps no order, so writeXML emits
    ''' entries in no fixed order.
    ''' </summary>
    Private map As New Hashtable()
    ''' <summary>
    ''' Base directory for getPath and clearPath. It is set after a full read or at the start of a
    ''' write, and cleared when either fails.
    ''' </summary>
    Private rutaArchivo As String

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Lee un archivo xml de configuracion.
    ''' </summary>
    ''' <param name="archivo">Parametro de ubicación del archivo xml de configuración.</param>
    ''' <returns>
    ''' Un valor string. Si se retorna un valor vació, entonces todo salió bien,
    ''' en caso contrario, lo que hubiera pasado mal.
    ''' </returns>
    ''' <remarks>
    ''' Se puede suministrar una ruta completa del archivo o tambien unicamente el nombre del archivo.
    ''' Si se suministra la ruta completa, entonces los accesos a las rutas donde irán los archivos a
    ''' futuro resultener más "sencillos". Si solamente se suministra el nombre del archivo, entonces
    ''' se asume que está en la raiz del sitio de ejecución o en su ruta fija.<p/>
    ''' <example>
    ''' Uso directo del modulo:
    ''' <code>
    ''' Dim rta As String
    ''' Dim archi As String = "config.xml"
    ''' Dim xml As New xmlRW 'Create instanc
    ''' rta = xml.readXML(archi)    'invoke method
    ''' 
    ''' 'Answer in english
    ''' Console.WriteLine("Try to read xml doc """ & archi & """")
    ''' If rta = "" Then
    '''     Console.WriteLine("OK! read succesfully.")
    ''' Else
    '''     Console.WriteLine(rta)
    ''' End If
    ''' 'END
    ''' </code>
    ''' </example>
    ''' </remarks>
    Public Function readXML(ByVal archivo As String) As String
        ' Every read starts from an empty map, so values added before this call are lost.
        map.Clear()
        If archivo = "" Then : archivo = Directory.GetCurrentDirectory() & "\Config.xml" : End If
        If Path.GetFullPath(archivo) = "" Then : archivo = Directory.GetCurrentDirectory() & "\" & archivo : End If
        Try
            ' The check ignores case, so "Datos.XML" is read as given.
            If Not (archivo.EndsWith(".xml", StringComparison.OrdinalIgnoreCase)) Then
                archivo = archivo & ".xml"
            End If
            ' A missing file is reported through the returned text; any other error is thrown.
            If File.Exists(archivo) Then
                Using xmlR As New XmlTextReader(archivo)
                    ' External DTDs and entities are not fetched while reading.
                    xmlR.XmlResolver = Nothing
                    Dim nodo As String = ""
                    ' Nesting is ignored: each text or CDATA node is stored under the element opened
                    ' just before it. Whitespace between tags is not a Text node, so wrapper elements
                    ' and empty elements give no entry. A repeated element name makes map.Add throw.
                    While xmlR.Read()
                        If xmlR.NodeType = XmlNodeType.Element Then
                            nodo = xmlR.Name
                        ElseIf xmlR.NodeType = XmlNodeType.Text Or xmlR.NodeType = XmlNodeType.CDATA Then
                            map.Add(nodo, xmlR.Value)
                            nodo = ""
                        End If
                    End While
                    xmlR.Close()
                End Using
                rutaArchivo = archivo
            Else
                Return "El archivo no existe"
            End If
        Catch ex As Exception
            rutaArchivo = ""
            Throw ex
        End Try
        Return ""
    End Function

    ''' <summary>
    ''' Escribe en un archivo xml toda la informacion cargada hasta ese momento.
    ''' </summary>
    ''' <param name="modName">Nombre del sistema, programa o clase que se esta trabajando.</param>
    ''' <param name="archivo">Nombre del archivo a escribir</param>
    Public Sub writeXML(ByVal modName As String, ByVal archivo As String)
        If modName = "" Then : modName = "ERN" : End If
        If archivo = "" Then : archivo = Directory.GetCurrentDirectory() & "\Config.xml" : End If
        If Path.GetFullPath(archivo) = "" Then : archivo = Directory.GetCurrentDirectory() & "\" & archivo : End If

        Try
            If Not (archivo.EndsWith(".xml", StringComparison.OrdinalIgnoreCase)) Then : archivo = archivo & ".xml" : End If
            ' The file is rebuilt from the map alone; entries in the old file that were not read
            ' or added are lost.
            If File.Exists(archivo) Then : Kill(archivo) : End If

            Dim codif As Encoding = Encoding.UTF8
            ' Set before writing so clearPath compares values against the directory of the file
            ' being written.
            rutaArchivo = archivo
            Using xmlW As New XmlTextWriter(archivo, codif)
                xmlW.Formatting = Formatting.Indented
                xmlW.WriteStartDocument()
                ' The layout is configuracion/modName/key. readXML can read it back because it keeps
                ' only leaf text.
                xmlW.WriteStartElement("configuracion")
                xmlW.WriteStartElement(modName)

                Dim itera As IDictionaryEnumerator = map.GetEnumerator

                Do While itera.MoveNext
                    Dim current As DictionaryEntry = CType(itera.Current, DictionaryEntry)
                    ' Values in the same directory as the file are stored as bare names. With
                    ' C:\datos\Config.xml, the value C:\datos\lluvia.csv is written as lluvia.csv.
                    WriteChildXML(xmlW, current.Key, clearPath(current.Value.ToString))
                Loop

                xmlW.WriteEndElement()
                xmlW.WriteEndElement()
                xmlW.WriteEndDocument()
                xmlW.Flush()
                xmlW.Close()
            End Using
        Catch ex As Exception
            rutaArchivo = ""
            Throw ex
        End Try
    End Sub

    'Write hijo
    Private Sub WriteChildXML(ByVal writer As XmlTextWriter, ByVal etiqueta As String, ByVal info As String)
        writer.WriteStartElement(etiqueta)
        writer.WriteString(info)
        writer.WriteEndElement()
    End Sub

    ''' <summary>
    ''' Añade al mapa la informacion que sera guardada al final cuando se llame directamente a la funcion
    ''' "writeXML". <p/>
    ''' Este metodo añade la posibilidad de escribir cualquier valor a los archivos xml de configuración.
    ''' </summary>
    ''' <param name="key">Llave con la cual se esta almacenando el elemento.</param>
    ''' <param name="value">Valor a almacenar, solamente se acepta un valor de tipo String.</param>
    Public Sub addKE(ByVal key As String, ByVal value As String)
        ' Hashtable.Add throws on a key already present, so each key can be added only once per
        ' map.
        map.Add(key, value)
    End Sub

    ''' <summary>
    ''' Obtiene el valor de un elemento según la llave suministrada.<p/>
    ''' Este método está diseñado para recuperar cualquier valor en String almacenado.<p/>
    ''' Si la llave no se encuentra o no se ha leido, inmediatemente regresa una cadena de texto vacia,
    ''' simpre asumiendo que todo salió bien.
    ''' </summary>
    ''' <param name="key">Llave del elemento que se quiere recuperar</param>
    ''' <returns>
    ''' Retorna un valor tipo String.<p/>
    ''' Si se retorna un valor vació, entonces fué porque no se leyó ningun archivo entes,
    ''' o simplemente no existe ningún valor almacenado con esa llave.
    ''' </returns>
    Public Function getValue(ByVal key As String) As String
        If IsNothing(map.Item(key)) Then
            Return ""
        Else
            Return map.Item(key).ToString()
        End If
    End Function

    ''' <summary>
    ''' Elimina toda la informacion almacenada en el mapa.
    ''' </summary>
    ''' <remarks>
    ''' Se puede considerar como un "reset" o tambien como una herramienta para cargar dos
    ''' archivos xml diferentes sin perder la informacion.<p/>
    ''' Como ejemplo tomemos que sea necesario almacenar la informacion de varias cuencas pertenecientes
    ''' a un mismo sistema, entonces cada cuenca podra ser guardada en archivos diferentes y cargar
    ''' un archivo y almacenar y muy probablemente borrar para luego leer el siguiente.
    ''' </remarks>
    Public Sub clearMap()
        map.Clear()
    End Sub

    ''' <summary>
    ''' Añade al mapa la informacion que sera guardada al final cuando se llame directamente a la funcion
    ''' "writeXML". La particularidad consiste que la información que se suministra, es verificada previamente
    ''' y automaticamente argumenta la ruta que existen para un archivo y esta informacion es guardada.<p/>
    ''' Este metodo añade la posibilidad de escribir en formato de: &lt;Llave&gt;nombre del archivo&lt;/Llave&gt; y automaticamente
    ''' lo almacena relativo a el archivo que ha leido o esta a punto de crear.
    ''' </summary>
    ''' <param name="key">Llave con la cual se esta almacenando el elemento.</param>
    ''' <param name="archivo">Valor a almacenar, incluye ruta de acceso y nombre de archivo.</param>
    Public Sub addKEpath(ByVal key As String, ByVal archivo As String)
        ' Only the file name is kept, so getPath later places the file beside the configuration
        ' file. C:\datos\lluvia.csv stored here comes back as D:\proy\lluvia.csv when the file
        ' read is D:\proy\Config.xml.
        Dim value As String = Path.GetFileName(archivo)
        map.Add(key, value)
    End Sub

    ''' <summary>
    ''' Obtiene la ruta de acceso a un archivo.<p/>
    ''' Este método está diseñado para recuperar únicamente la ruta en donde se encuentra algún archivo
    ''' en general, y de ello se deduce que no va a ser recuperada informacion que no tenga una extensión en el
    ''' archivo. Entendido que la ruta conformada por A:\dir Fin su extension deberá ser A:\dir.extension.<p/>
    ''' Si la llave no se encuentra o no se ha leido, inmediatemente regresa una cadena de texto vacia,
    ''' simpre asumiendo que todo salió bien.
    ''' </summary>
    ''' <param name="key">Llave del elemento que se quiere recuperar</param>
    ''' <returns>
    ''' Retorna un valor tipo String.<p/>
    ''' Si se retorna un valor vació, entonces fué porque no se leyó ningun archivo entes,
    ''' o simplemente no existe ningún valor almacenado con esa llave.
    ''' </returns>
    Public Function getPath(ByVal key As String) As String
        Dim temp As String = getValue(key)
        ' A value with no directory part is resolved against the configuration file's folder; a
        ' value with one is returned as stored.
        If temp <> "" AndAlso Path.GetDirectoryName(temp) = "" Then
            temp = Path.GetDirectoryName(rutaArchivo) & "\" & temp
        End If
        Return temp
    End Function

    Private Function clearPath(ByVal value As String) As String
        Dim aux As String
        ' Directory names are compared ordinally, so a difference only in letter case keeps the
        ' full path. Values that are not paths have no directory and pass through unchanged.
        If value = "" OrElse value.IndexOfAny(Path.GetInvalidPathChars()) >= 0 Then Return value
        If Path.GetDirectoryName(rutaArchivo).Equals(Path.GetDirectoryName(value)) Then
            aux = Path.GetFileName(value)
        Else
            aux = value
        End If
        Return aux
    End Function
End Class
