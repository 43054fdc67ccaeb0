Imports System.Security.Cryptography

Public Class SecurePasswordHasher

    '''
    ''' Size of salt.
    '''
    Private Const SaltSize As Integer = 16

    '''
    ''' Size of hash.
    '''
    Private Const HashSize As Integer = 20

    '''
    ''' Creates a hash from a password.
    '''
    ''' <param name="password">The password.</param>
    ''' <param name="iterations">Number of iterations.</param>
    ''' <returns>The hash.</returns>
    Public Function DoHash(ByVal password As String, ByVal iterations As Integer) As String

        ' Create salt
        Dim salt As Byte()
        salt = New Byte() {&H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0, &H0}

        ' Create hash
        Dim pbkdf2 = New Rfc2898DeriveBytes(password, salt, iterations)
        Dim Hash As Byte()
        Hash = pbkdf2.GetBytes(HashSize)

        ' Combine salt and hash
        Dim hashBytes As Byte()
        hashBytes = New Byte(SaltSize + HashSize - 1) {}
        Array.Copy(salt, 0, hashBytes, 0, SaltSize)
        Array.Copy(Hash, 0, hashBytes, SaltSize, HashSize)

        ' Convert to base64
        Dim base64Hash As String = Convert.ToBase64String(hashBytes)

        ' Return result
        Return base64Hash
    End Function

    '''
    ''' Creates a hash from a password with 10000 iterations
    '''
    ''' <param name="password">The password.</param>
    ''' <returns>The hash.</returns>
    Public Function DoHash(ByVal password As String) As String
        Return DoHash(password, 10000)
    End Function
End Class
