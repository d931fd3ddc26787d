Class RijndaelStringCipher

    Function EncryptString128Bit(ByVal vstrTextToBeEncrypted As String, _
         ByVal vstrEncryptionKey As String) As String

        Dim bytValue() As Byte
        Dim bytKey() As Byte
        Dim bytEncrypted() As Byte
        Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62}
        Dim intLength As Integer
        Dim intRemaining As Integer
        Dim objMemoryStream As New System.IO.MemoryStream
        Dim objCryptoStream As System.Security.Cryptography.CryptoStream
        Dim objRijndaelManaged As System.Security.Cryptography.RijndaelManaged

        'Convert strings into byte arrays.
        Try
            vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)
            bytValue = System.Text.Encoding.UTF8.GetBytes(vstrTextToBeEncrypted.ToCharArray)

            'The key is brought to a length of 32 characters.
            intLength = Len(vstrEncryptionKey)

            If intLength >= 32 Then
                'key is 32 characters or more, so we truncate it
                vstrEncryptionKey = Left(vstrEncryptionKey, 32)
            Else
                'key is shorter than 32 characters, so we pad it with trailing "X" characters
                intLength = Len(vstrEncryptionKey)
                intRemaining = 32 - intLength
                vstrEncryptionKey = vstrEncryptionKey & StrDup(intRemaining, "X")
            End If
            bytKey = System.Text.Encoding.UTF8.GetBytes(vstrEncryptionKey.ToCharArray)
            'a letter outside ASCII takes more than one byte, so the key is cut to 32 bytes
            ReDim Preserve bytKey(31)

            'Create a new Rijndael Managed encryptor
            objRijndaelManaged = New System.Security.Cryptography.RijndaelManaged

            'Create an encryptor from the existing key bytes and initialization
            'vector. Key must be 256 bits/32 bytes in length.  IV must be 128 bits/16 bytes
            Try
                objCryptoStream = New System.Security.Cryptography.CryptoStream(objMemoryStream, _
                       objRijndaelManaged.CreateEncryptor(bytKey, bytIV), _
                       System.Security.Cryptography.CryptoStreamMode.Write)


                'Write the byte array into the crypto stream
                'It will end up in the memory stream
                objCryptoStream.Write(bytValue, 0, bytValue.Length)

                'Flush the data through the crypto stream into the memory stream
                objCryptoStream.FlushFinalBlock()

                'Get the encrypted data from the memory stream
                bytEncrypted = objMemoryStream.ToArray()

                'Close the streams
                objMemoryStream.Close()
                objCryptoStream.Close()
            Catch
            End Try

            'return the encrypted data as a base-64-encoded string
            EncryptString128Bit = System.Convert.ToBase64String(bytEncrypted)

        Catch ex As Exception
            MsgBox(ex.Message)
            Exit Function
        End Try
    End Function

    Function DecryptString128Bit(ByVal vstrStringToBeDecrypted As String, _
         ByVal vstrDecryptionKey As String) As String

        Dim bytDataToBeDecrypted() As Byte
        Dim bytTemp() As Byte
        Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, 14, 211, 22, 62}
        Dim objRijndaelManaged As New System.Security.Cryptography.RijndaelManaged
        Dim objMemoryStream As System.IO.MemoryStream
        Dim objCryptoStream As System.Security.Cryptography.CryptoStream
        Dim bytDecryptionKey() As Byte

        Dim intLength As Integer
        Dim intRemaining As Integer
        Dim strReturnString As String = String.Empty

        'Convert the base-64-encoded encrypted data into a Byte buffer.
        'Text that is not base-64 is reported and handed back unchanged.
        Try
            bytDataToBeDecrypted = System.Convert.FromBase64String(vstrStringToBeDecrypted)
        Catch ex As Exception
            MsgBox(ex.Message)
            Return vstrStringToBeDecrypted
        End Try

        'The key is brought to a length of 32 characters.
        intLength = Len(vstrDecryptionKey)

        If intLength >= 32 Then
            'key is 32 characters or more, so we truncate it
            vstrDecryptionKey = Left(vstrDecryptionKey, 32)
        Else
            'key is shorter than 32 characters, so we pad it with trailing "X" characters
            intLength = Len(vstrDecryptionKey)
            intRemaining = 32 - intLength
            vstrDecryptionKey = vstrDecryptionKey & StrDup(intRemaining, "X")
        End If

        'convert passing key to a byte array
        bytDecryptionKey = System.Text.Encoding.UTF8.GetBytes(vstrDecryptionKey.ToCharArray)
        'a letter outside ASCII takes more than one byte, so the key is cut to 32 bytes
        ReDim Preserve bytDecryptionKey(31)

        'byte array to hold our decrypted data
        ReDim bytTemp(bytDataToBeDecrypted.Length)

        'load the encrypted data into the memory stream
        objMemoryStream = New System.IO.MemoryStream(bytDataToBeDecrypted)

        'Create a decryptor from the existing key bytes and initialization
        'vector. Key must be 256 bits/32 bytes in length.  IV must be 128 bits/16 bytes
        Try
            objCryptoStream = _
               New System.Security.Cryptography.CryptoStream(objMemoryStream, _
               objRijndaelManaged.CreateDecryptor(bytDecryptionKey, bytIV), _
               System.Security.Cryptography.CryptoStreamMode.Read)

            'read the decrypted data from the crypto stream into the output byte array
            objCryptoStream.Read(bytTemp, 0, bytTemp.Length)

            objCryptoStream.FlushFinalBlock()
            objMemoryStream.Close()
            objCryptoStream.Close()
        Catch ex As System.Security.Cryptography.CryptographicException
            'a wrong password is reported, and the encrypted text is handed back unchanged
            MsgBox(ex.Message)
            Return vstrStringToBeDecrypted
        Catch
        End Try


        'return decrypted string
        DecryptString128Bit = StripNullCharacters(System.Text.Encoding.UTF8.GetString(bytTemp))
    End Function

    Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        '**********************************************************************
        '   Purpose:    This function strips null characters from a string.
        '
        '   Inputs:     vstrStringWithNulls:       string that contains nulls that 
        '                                       must be removed
        '
        '   Returns:    strStringWithOutNulls:  string devoid of any null characters
        '
        '**********************************************************************


        Dim intPosition As Integer
        Dim strStringWithOutNulls As String

        intPosition = 1
        strStringWithOutNulls = vstrStringWithNulls


        'The InStr function indicates where a null character is in the return string.
        'When the While loop locates one, the character at that position is removed
        'from the return string.

        While intPosition > 0
            intPosition = InStr(intPosition, strStringWithOutNulls, Chr(0))
            If intPosition > 0 Then
                strStringWithOutNulls = Left(strStringWithOutNulls, intPosition - 1) & Right(strStringWithOutNulls, Len(strStringWithOutNulls) - intPosition)
            End If

            If intPosition > strStringWithOutNulls.Length Then
                Exit While
            End If
        End While

        Return strStringWithOutNulls

    End Function

End Class
