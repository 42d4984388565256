' Writes a ParamVersao element wrapping a Versao element that holds the given version text.
Partial Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    Private Sub createNode(ByVal pVersao As String, ByVal writer As Xml.XmlTextWriter)

        writer.WriteStartElement("ParamVersao")
        writer.WriteStartElement("Versao")
        writer.WriteString(pVersao)
        writer.WriteEndElement()
        ' Closes ParamVersao, leaving the writer where it was before this call.
        writer.WriteEndElement()


    End Sub

End Class
