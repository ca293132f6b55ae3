Imports System.IO
Imports System.Security.Cryptography

Namespace Unit1
    Public Class FileHasher
        ''' <summary>
        ''' The file's MD5 as lowercase hex, the form of the signature files; "" when the file
        ''' cannot be read.
        ''' </summary>
        Public Shared Function GetMD5(FilePath As String) As String
            Try
                Using md5 As MD5 = System.Security.Cryptography.MD5.Create(), stream As FileStream = File.OpenRead(FilePath)
                    Return BitConverter.ToString(md5.ComputeHash(stream)).Replace("-", "").ToLower
                End Using
            Catch
                Return ""
            End Try
        End Function
    End Class
End Namespace
