''' <summary>
''' Checks an e-mail address by trying to build a MailAddress from it; any exception, including one
''' for null or empty input, yields False.
''' </summary>
Module modNDValidation

    Function IsValidEmailAddress(ByVal emailAddress As String) As Boolean
        Dim goodEmailFormat As Boolean = True

        Try
            Dim validEmail As New System.Net.Mail.MailAddress(emailAddress)

        Catch ex As Exception
            goodEmailFormat = False
        End Try

        Return goodEmailFormat
    End Function

End Module
