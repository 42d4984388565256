' Holds the form's close-button handler and its helper routines: checks for letters-only and
' numbers-only text, a first-character reader and a deletion of a file under the Dirf subfolder of
' Diretorio. The validators go through the text one character at a time with Mid and IsNumeric,
' and both return True when an exception occurs.
Partial Public Class FrmGeracaoArquivoDirf
    Inherits System.Windows.Forms.Form

    '------------------------------------------------------------------------------------------
    'E V E N T O S . -----------------------------------------------------------------------
    '------------------------------------------------------------------------------------------
    Private Sub btFechar_Click(sender As System.Object, e As System.EventArgs) Handles btFechar.Click
        Me.Close()
    End Sub

    '------------------------------------------------------------------------------------------
    'F U N C O E S . -----------------------------------------------------------------------
    '------------------------------------------------------------------------------------------
    'Verifica somente letras e espacos para nome--------------------------
    Function SomenteLetras(ByVal texto)
        Try
            Dim valor As String = String.Empty
            Dim tamanho As Integer = texto.ToString.Length
            ' The loop reads every character of the untrimmed text. An empty value skips the loop
            ' and an all-space value returns True.
            For i As Integer = 1 To tamanho
                valor = Mid(texto, i, 1)
                ' The first character that IsNumeric accepts ends the check, so "Ana 2" returns
                ' False at position 5.
                If IsNumeric(valor) = True Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    'Verifica somente numeros-------------------------------------
    Function SomenteNumeros(ByVal texto)
        Try
            Dim valor As String = String.Empty
            ' The count comes from the trimmed text but Mid reads the original, so with leading
            ' spaces " 12" checks " " and "1" only.
            Dim tamanho As Integer = texto.ToString.Trim.Length
            For i As Integer = 1 To tamanho
                valor = Mid(texto, i, 1)
                If IsNumeric(valor) = False Then
                    ' Commas are allowed beside digits, so "1,50" returns True.
                    If valor <> "," Then
                        Return False
                    End If
                End If
            Next
            Return True
        Catch ex As Exception
            Return True
        End Try
    End Function

    Function PrimeiroDigito(ByVal texto) As String
        Try
            Dim valor As String = String.Empty
            ' An empty text gives an empty string here, and any exception gives "ERR" instead.
            valor = Mid(texto, 1, 1)
            Return valor
        Catch ex As Exception
            Return "ERR"
        End Try
    End Function

    Function ExcluirArquivo(ByVal nomeArquivo As String)
        If System.IO.File.Exists(Diretorio + "\Dirf\" + nomeArquivo) Then
            ' File number 1 is closed first so that a file opened with that number is released
            ' before the delete.
            FileClose(1)
            System.IO.File.Delete(Diretorio + "\Dirf\" + nomeArquivo)
        End If
    End Function


End Class
