' Stand-in for the framework's Microsoft.JScript, which Mono does not have. It holds only what
' URLDCode calls: GlobalObject.decodeURIComponent, in the form the program is compiled against.
Namespace Microsoft.JScript

    Public Class GlobalObject

        ''' <summary>
        ''' Every %XX escape (either case) becomes its byte, and each run of such bytes is read as
        ''' UTF-8; other characters stay. A malformed escape or bytes that are not UTF-8 throw.
        ''' </summary>
        Public Shared Function decodeURIComponent(ByVal encodedURI As Object) As String
            Dim strSource As String = Convert.ToString(encodedURI)
            Dim utf8 As New System.Text.UTF8Encoding(False, True)
            Dim bytes As New System.IO.MemoryStream
            Dim result As New System.Text.StringBuilder
            Dim i As Integer = 0
            Do While i < strSource.Length
                If strSource(i) = "%"c Then
                    If i + 2 >= strSource.Length OrElse Not (Uri.IsHexDigit(strSource(i + 1)) And Uri.IsHexDigit(strSource(i + 2))) Then
                        Throw New UriFormatException("URIError: malformed escape at " & i)
                    End If
                    bytes.WriteByte(Convert.ToByte(strSource.Substring(i + 1, 2), 16))
                    i += 3
                Else
                    result.Append(utf8.GetString(bytes.ToArray)).Append(strSource(i))
                    bytes.SetLength(0)
                    i += 1
                End If
            Loop
            Return result.Append(utf8.GetString(bytes.ToArray)).ToString
        End Function

    End Class
End Namespace
