''' <summary>
''' Encrypts a submission file with AES-256 (CBC, PKCS7 padding) for the regulator.
''' </summary>
Public Class classEncryptor

    ''' <summary>
    ''' Bytes read and encrypted between two progress reports.
    ''' </summary>
    Public Const ChunkSize As Integer = 1000000

    ' The regulator decrypts with this key and the IV that starts each output file.
    Friend Shared ReadOnly key As Byte() = {&H6, &H40, &H67, &HAB, &H98, &H3E, &HDE, &H27, &H10, &H19, &H97, &HFB, &H47, &H18, &HC1, &H83,
                                            &H84, &HFD, &HF0, &H71, &H87, &HDC, &HE6, &H43, &HDF, &H6D, &HD2, &H2C, &H70, &H7E, &HEB, &HDC}

    ''' <summary>
    ''' Writes a fresh random IV and then the encrypted input to output, replacing any file there,
    ''' and reports progress once per chunk. Returns False when reading or writing fails.
    ''' </summary>
    Public Shared Function Encrypt(ByVal inputFile As String, ByVal outputFile As String, ByVal worker As System.ComponentModel.BackgroundWorker) As Boolean
        Try
            Using aes As Security.Cryptography.Aes = Security.Cryptography.Aes.Create(),
                  fileIn As New IO.FileStream(inputFile, IO.FileMode.Open, IO.FileAccess.Read),
                  fileOut As New IO.FileStream(outputFile, IO.FileMode.Create, IO.FileAccess.Write)
                aes.Key = key
                aes.Mode = Security.Cryptography.CipherMode.CBC
                aes.Padding = Security.Cryptography.PaddingMode.PKCS7
                aes.GenerateIV()
                fileOut.Write(aes.IV, 0, aes.IV.Length)

                Using cryptOut As New Security.Cryptography.CryptoStream(fileOut, aes.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write)
                    Dim buffer(ChunkSize - 1) As Byte
                    Dim bytesRead As Integer = fileIn.Read(buffer, 0, ChunkSize)
                    Do While bytesRead > 0
                        cryptOut.Write(buffer, 0, bytesRead)
                        worker.ReportProgress(0)
                        bytesRead = fileIn.Read(buffer, 0, ChunkSize)
                    Loop
                End Using
            End Using
            Return True
        Catch ex As IO.IOException
            Return False
        Catch ex As UnauthorizedAccessException
            Return False
        End Try
    End Function

End Class
