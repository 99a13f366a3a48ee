' Module helpers: one checks whether a SqlDataReader's result set has a column of a given name.
' The other turns a string into its MD5 hash as hexadecimal text.
Imports System.Data.SqlClient

Public Module MyExtensions

    Public Function isFieldInDatareader(dr As SqlDataReader, FieldName As String) As Boolean

        ' Linear scan over the column names; a reader with no columns returns False.
        For I As Integer = 0 To dr.FieldCount - 1
            If dr.GetName(I) = FieldName Then
                Return True
            End If
        Next

        Return False
    End Function

    Public Function GetMd5Hash(input As String)
        Using md5Hash As System.Security.Cryptography.MD5 = System.Security.Cryptography.MD5.Create()

            Dim data As Byte() = md5Hash.ComputeHash(System.Text.Encoding.UTF8.GetBytes(input))

            Dim sb As New System.Text.StringBuilder()

            Dim i As Integer

            For i = 0 To data.Length - 1

                ' Each byte becomes two lowercase hex digits, giving 32 characters for the 16-byte
                ' hash.
                sb.Append(data(i).ToString("x2"))

            Next i

            ' Retorna o valor em Hexadecimal.

            Return sb.ToString()

        End Using
    End Function
End Module
