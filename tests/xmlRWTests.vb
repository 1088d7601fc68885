''' <summary>
''' Writes plain keys, a file beside the config, a path from another folder and an empty value to
''' Config.xml in a new temporary folder, then reads them back with a fresh xmlRW. readXML returns
''' "" on success and a message for a missing file, and unknown keys give "".
''' </summary>
Public Class xmlRWTests
    <Fact>
    Public Sub LoEscritoSeLeeDeVuelta()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "xmlRW_" & Guid.NewGuid.ToString("N"))
        Directory.CreateDirectory(dir)
        Dim archivo As String = Path.Combine(dir, "Config.xml")
        Dim w As New xmlRW
        w.addKE("cuenca", "Magdalena")
        w.addKE("registros", Path.Combine(dir, "lluvia.xls"))
        w.addKEpath("curvas", "/otro/lugar/curvas.txt")
        w.addKE("vacio", "")
        w.writeXML("ALRILIA", archivo)

        Dim r As New xmlRW
        Assert.Equal("", r.readXML(archivo))
        Assert.Equal("Magdalena", r.getValue("cuenca"))
        ' Lo que esta junto al archivo se guarda solo con su nombre y getPath lo devuelve a su carpeta.
        Assert.Equal("lluvia.xls", r.getValue("registros"))
        Assert.Equal(dir & "\lluvia.xls", r.getPath("registros"))
        ' Only the file name of the other folder's path is kept, so getPath rebuilds it inside the
        ' config's folder.
        Assert.Equal(dir & "\curvas.txt", r.getPath("curvas"))
        Assert.Equal("", r.getValue("no existe"))
        Assert.Equal("", r.getPath("no existe"))
        Assert.Equal("El archivo no existe", r.readXML(Path.Combine(dir, "otro")))
    End Sub
End Class
