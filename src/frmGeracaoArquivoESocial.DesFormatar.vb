' Strips parentheses, periods, hyphens, slashes and colons from a value, leaving its other
' characters in order.
Imports AutoUpdateBatch
Imports GemBox.Spreadsheet
Imports Microsoft.SqlServer.Server
Imports Modelo
Imports System.Xml.Serialization
Imports System.Security.Cryptography
Imports System.Security.Cryptography.Pkcs
Imports System.Security.Cryptography.X509Certificates
Partial Public Class frmGeracaoArquivoESocial
    Inherits System.Windows.Forms.Form

    Public Function DesFormatar(ByVal texto As Object) As Object
        ' Each Replace removes every occurrence of one character, so "12.345/0001-99" ends as
        ' "12345000199"; spaces and letters are kept.
        texto = Replace(texto, "(", "")
        texto = Replace(texto, ")", "")
        texto = Replace(texto, ".", "")
        texto = Replace(texto, "-", "")
        texto = Replace(texto, "/", "")
        texto = Replace(texto, ":", "")
        Return texto
    End Function

End Class
