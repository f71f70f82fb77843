' Builds a key from the OS name, machine name, user name and stored "version" parameter. sign
' stores that key as the "license" parameter, destroy resets it, and isSigned recomputes it to
' compare with the stored one. The key changes if any of these inputs change.
Imports System.Text
Imports arma3tools_common.io
Imports arma3tools_common.functions

Public Class license

    Public Shared Function destroy() As Boolean

        Return application.resetParameter("arma 3 tools", "license")

    End Function

    Public Shared Function sign() As Boolean

        application.AddParameter("arma 3 tools", "license", key())

        Return True

    End Function

    Public Shared Function isSigned() As Boolean

        Dim tmpCode As String = key()

        ' The default "X" never equals a computed key, because key returns only digits.
        Dim Signature As String = application.readParameter("arma 3 tools", "license", "X")

        If tmpCode = Signature Then

            Return True

        Else

            Return False

        End If


    End Function

    Public Shared Function key() As String

        Dim x As String = application.readParameter("arma 3 tools", "version", "0")

        ' Without a stored version, every machine gets the same key, "0".
        If x = "0" Then

            Return "0"

        End If

        Dim param As String = My.Computer.Info.OSFullName.ToLower() & My.Computer.Name.ToUpper() & Environment.UserName.ToLower() & x

        Dim tmp As String

        Dim res As String = ""
        ' Each UTF-16 byte is appended as decimal text, so "ab" gives bytes 97, 0, 98, 0 and
        ' produces "970980".
        Dim byteTab As Byte() = Encoding.Unicode.GetBytes(param)
        Dim i As Integer
        For i = 0 To byteTab.Length - 1

            tmp = byteTab(i)
            res &= tmp

        Next

        Return res


    End Function

End Class
