''' <summary>
''' Decryptor of the encrypted EllenixSetup.rfi database. The owner does not allow a working
''' decoder here: Decrypt refuses, and clsLoadDB.Fill's Catch reports the message. The program
''' ships the plain Database\EllenixSetup.csv instead.
''' </summary>
Public Class cTripleDES
    Public Sub New(ByVal key As Byte(), ByVal iv As Byte())
    End Sub

    Public Function Decrypt(ByVal encryptedText As String) As String
        Throw New NotSupportedException("The encrypted database EllenixSetup.rfi can't be read; Database\EllenixSetup.csv is missing.")
    End Function
End Class
