Option Compare Text

''' <summary>
''' Checks an activation key against a machine ID. Option Compare Text makes the hyphen check and
''' the machine ID comparison case-insensitive.
''' </summary>
Public Class LicenseValidator
    ''' <summary>
    ''' Validates the license
    ''' </summary>
    ''' <param name="machineID">Machine's unique ID</param>
    ''' <param name="activationKey">Activation key</param>
    ''' <returns>True, if the key is valid, false otherwise</returns>
    ''' <remarks></remarks>
    Public Shared Function ValidateLicense(machineID As String, ByRef extraData As Char, activationKey As String) As Boolean
        ' A key must contain at least four hyphens. The hyphens only group characters and are
        ' removed before decoding.
        Dim count As Integer = 0
        For Each c In activationKey
            If c = "-" Then count += 1
        Next
        If count < 4 Then
            Return False
        End If

        Dim dataIsEqual As Boolean = False

        extraData = Nothing

        If Not activationKey = "" Then
            Try
                'CHECK, IF THE KEY IS VALID!
                Dim sym As New EncryptionClassLibrary.Encryption.Symmetric(EncryptionClassLibrary.Encryption.Symmetric.Provider.TripleDES, True)
                sym.Key.Text = "<ENCRYPTION_KEY>"

                Dim key As New EncryptionClassLibrary.Encryption.Data()
                key.Hex = activationKey.Replace("-", "")

                ' The decrypted text is the machine ID followed by one extra character, which is
                ' returned through extraData. Any failure, such as bad hex, failed decryption or
                ' empty plaintext making Substring throw, is caught and gives False.
                Dim dataDec As EncryptionClassLibrary.Encryption.Data = sym.Decrypt(key)
                Dim machineIDDecrypted As String = dataDec.Text.Substring(0, dataDec.Text.Length - 1)
                extraData = dataDec.Text(dataDec.Text.Length - 1)

                If machineIDDecrypted = machineID Then
                    dataIsEqual = True
                End If
            Catch
                dataIsEqual = False
            End Try
        Else
            dataIsEqual = False
        End If

        Return dataIsEqual
    End Function
End Class
