' Encrypts one file for the backup routines: reads the source and writes the target in blocks of
' bufferSize, through the layers (compression, ciphers) that the mode names. Every method the
' callers use encrypts; the same layers undone in Transform with encrypt = False give back the
' original bytes. Key and IV come from the password through Rfc2898DeriveBytes (1000 rounds) with
' a fixed salt per cipher, "PeldeNor.FileEncryptor." and the cipher's name, so the password alone
' opens a backup. A missing source throws, as .NET does, and so does a wrong password on
' decryption wherever the padding or the zip shows it (RC4 has neither and gives wrong bytes).
Public Class FileEncryptor

    Public Enum EncryptionMode
        None
        Rijndael
        RijndaelManaged
        AES
        AES128
        AES256
        AES_256
        DES
        TripleDES
        TripleDES168
        TripleDESAgfa
        TripleDEStwofish
        TripleDEStwofishAES
        TripleDEStwofishrijndael
        RC2
        RC2128
        RC4
        Blowfish
        Twofish
        Serpent
        Gzip
        Deflate
        BZip2
        Zip
        ZipCrypto
        ZipProtected
        ZIPAES
        ZipAes128
        MD5Hash
        SHA1Hash
        SHA256Hash
        SHA512Hash
        md5b
        sha1b
        sha512b
        whirlpoolb
        Sha
        Crypt
        SSL
        CHS
        Standard
        Complete
        FileName
        FileNameDateSize
        AuditKeySize
        Keysize128
        Keysize256
        Keysize1024
        Key128Bits
        IV128Bits
        KeyUserBits
        HMAC128Bits
        starkverschluesseln
        bitverschluesseln
        ODSVerschluesseln
        alleverschluesseln
        Verschluessel
        Full
        FullBackup
        FullBackupStart
        Differential
        Incremental
        Inkrementell
        Try_CRYPT_ENCRYPT
        Try_CRYPT_ZIP_ONLY
        Try_CRYPT_ZIP_THAN_ENCRYPT
        Try_CRYPT_UNKOMP
    End Enum

    Public Sub Encrypt(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer)
        Transform(sourceFile, targetFile, password, mode, bufferSize, True)
    End Sub

    Public Sub EncryptFile(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer)
        Transform(sourceFile, targetFile, password, mode, bufferSize, True)
    End Sub

    Public Sub passworderschluesseln(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer)
        Transform(sourceFile, targetFile, password, mode, bufferSize, True)
    End Sub

    Public Sub FileEncrypt(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer)
        Transform(sourceFile, targetFile, password, mode, bufferSize, True)
    End Sub

    Public Sub DoEncryptFile(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer)
        Transform(sourceFile, targetFile, password, mode, bufferSize, True)
    End Sub

    Private Shared Sub Transform(sourceFile As String, targetFile As String, password As String, mode As EncryptionMode, bufferSize As Integer, encrypt As Boolean)
        Dim key As Byte() = PasswordBytes(password, mode)
        Dim names As String() = Layers(mode)
        ' Many callers encrypt a file onto itself (source and target both name the staged zip):
        ' the result is written beside it first and then takes its place.
        Dim inPlace As Boolean = String.Equals(IO.Path.GetFullPath(sourceFile), IO.Path.GetFullPath(targetFile), StringComparison.OrdinalIgnoreCase)
        Dim writtenFile As String = If(inPlace, targetFile & ".part", targetFile)
        Using input As IO.Stream = IO.File.OpenRead(sourceFile), output As IO.Stream = IO.File.Create(writtenFile)
            Dim reader As IO.Stream = input
            Dim writer As IO.Stream = output
            ' The layer next to the file is wrapped first: the writer on encryption, the reader on
            ' decryption, so decryption undoes the layers in reverse order.
            For i As Integer = names.Length - 1 To 0 Step -1
                If encrypt Then
                    writer = Wrap(writer, names(i), password, key, True, IO.Path.GetFileName(sourceFile))
                Else
                    reader = Wrap(reader, names(i), password, key, False, Nothing)
                End If
            Next
            Dim buffer(bufferSize - 1) As Byte
            Dim count As Integer = reader.Read(buffer, 0, bufferSize)
            While count > 0
                writer.Write(buffer, 0, count)
                count = reader.Read(buffer, 0, bufferSize)
            End While
            ' Writes the last blocks of the layers and closes the file.
            writer.Dispose()
        End Using
        If inPlace Then
            IO.File.Delete(targetFile)
            IO.File.Move(writtenFile, targetFile)
        End If
    End Sub

    ' The layers of each mode, in the order they are applied on encryption. Modes that name a
    ' cipher get it; modes the callers use to encrypt without naming a cipher (backup kinds, key
    ' sizes above AES's 256 bits, "Crypt", "SSL", "CHS", the German "verschluesseln" names and the
    ' hash modes) get AES-256. Try_CRYPT_UNKOMP ("uncompressed", beside the zip and encrypt options
    ' of its dialog) and None are plain copies; Gzip, Deflate, BZip2 and Try_CRYPT_ZIP_ONLY
    ' compress only.
    Private Shared Function Layers(mode As EncryptionMode) As String()
        Select Case mode
            Case EncryptionMode.None, EncryptionMode.Try_CRYPT_UNKOMP
                Return New String() {}
            Case EncryptionMode.AES128, EncryptionMode.Keysize128, EncryptionMode.Key128Bits, EncryptionMode.IV128Bits, EncryptionMode.HMAC128Bits
                Return {"AES128"}
            Case EncryptionMode.DES
                Return {"DES"}
            Case EncryptionMode.TripleDES, EncryptionMode.TripleDES168, EncryptionMode.TripleDESAgfa
                Return {"TripleDES"}
            Case EncryptionMode.RC2, EncryptionMode.RC2128
                Return {"RC2"}
            Case EncryptionMode.Blowfish, EncryptionMode.Try_CRYPT_ENCRYPT
                Return {"Blowfish"}
            Case EncryptionMode.Twofish, EncryptionMode.Serpent, EncryptionMode.RC4
                Return {mode.ToString()}
            Case EncryptionMode.TripleDEStwofish
                Return {"TripleDES", "Twofish"}
            Case EncryptionMode.TripleDEStwofishAES, EncryptionMode.TripleDEStwofishrijndael
                Return {"TripleDES", "Twofish", "AES256"}
            Case EncryptionMode.Gzip, EncryptionMode.Deflate, EncryptionMode.BZip2
                Return {mode.ToString()}
            Case EncryptionMode.Try_CRYPT_ZIP_ONLY
                Return {"Zip"}
            Case EncryptionMode.Try_CRYPT_ZIP_THAN_ENCRYPT
                ' Compressed with Deflate, zip's method: a zip archive inside a cipher could not be
                ' read back, as DotNetZip reads an archive only from a stream that knows its position.
                Return {"Deflate", "Blowfish"}
            Case EncryptionMode.Zip, EncryptionMode.ZipCrypto, EncryptionMode.ZipProtected
                Return {"ZipCrypto"}
            Case EncryptionMode.ZipAes128
                Return {"ZipAes128"}
            Case EncryptionMode.ZIPAES
                Return {"ZipAes256"}
            Case Else
                Return {"AES256"}
        End Select
    End Function

    ' The hash modes key their cipher with that hash of the password in place of the password.
    Private Shared Function PasswordBytes(password As String, mode As EncryptionMode) As Byte()
        Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(password)
        Select Case mode
            Case EncryptionMode.MD5Hash, EncryptionMode.md5b
                Return Security.Cryptography.MD5.Create().ComputeHash(bytes)
            Case EncryptionMode.SHA1Hash, EncryptionMode.sha1b, EncryptionMode.Sha
                Return Security.Cryptography.SHA1.Create().ComputeHash(bytes)
            Case EncryptionMode.SHA256Hash
                Return Security.Cryptography.SHA256.Create().ComputeHash(bytes)
            Case EncryptionMode.SHA512Hash, EncryptionMode.sha512b
                Return Security.Cryptography.SHA512.Create().ComputeHash(bytes)
            Case EncryptionMode.whirlpoolb
                Return Org.BouncyCastle.Security.DigestUtilities.CalculateDigest("WHIRLPOOL", bytes)
        End Select
        Return bytes
    End Function

    Private Shared Function Wrap(s As IO.Stream, layer As String, password As String, key As Byte(), encrypt As Boolean, entryName As String) As IO.Stream
        Dim kdf As New Security.Cryptography.Rfc2898DeriveBytes(key, Text.Encoding.ASCII.GetBytes("PeldeNor.FileEncryptor." & layer), 1000)
        Dim compression As IO.Compression.CompressionMode = If(encrypt, IO.Compression.CompressionMode.Compress, IO.Compression.CompressionMode.Decompress)
        Select Case layer
            Case "AES128"
                Return NetCipher(s, Security.Cryptography.Aes.Create(), 128, kdf, encrypt)
            Case "AES256"
                Return NetCipher(s, Security.Cryptography.Aes.Create(), 256, kdf, encrypt)
            Case "DES"
                Return NetCipher(s, Security.Cryptography.DES.Create(), 64, kdf, encrypt)
            Case "TripleDES"
                ' 192 key bits, of which 168 count.
                Return NetCipher(s, Security.Cryptography.TripleDES.Create(), 192, kdf, encrypt)
            Case "RC2"
                Return NetCipher(s, Security.Cryptography.RC2.Create(), 128, kdf, encrypt)
            Case "Gzip"
                Return New IO.Compression.GZipStream(s, compression)
            Case "Deflate"
                Return New IO.Compression.DeflateStream(s, compression)
            Case "BZip2"
                If encrypt Then Return New Ionic.BZip2.BZip2OutputStream(s)
                Return New Ionic.BZip2.BZip2InputStream(s)
            Case "Zip", "ZipCrypto", "ZipAes128", "ZipAes256"
                Return ZipLayer(s, layer, password, encrypt, entryName)
            Case Else
                Return BouncyCastleCipher(s, layer, kdf, encrypt)
        End Select
    End Function

    Private Shared Function NetCipher(s As IO.Stream, algorithm As Security.Cryptography.SymmetricAlgorithm, keyBits As Integer, kdf As Security.Cryptography.Rfc2898DeriveBytes, encrypt As Boolean) As IO.Stream
        algorithm.KeySize = keyBits
        algorithm.Key = kdf.GetBytes(keyBits \ 8)
        algorithm.IV = kdf.GetBytes(algorithm.BlockSize \ 8)
        If encrypt Then Return New Security.Cryptography.CryptoStream(s, algorithm.CreateEncryptor(), Security.Cryptography.CryptoStreamMode.Write)
        Return New Security.Cryptography.CryptoStream(s, algorithm.CreateDecryptor(), Security.Cryptography.CryptoStreamMode.Read)
    End Function

    ' Blowfish, Twofish, Serpent and RC4, which .NET lacks, come from BouncyCastle: the block
    ' ciphers in CBC with PKCS7 padding, RC4 as a stream cipher without IV; all with a 256-bit key.
    Private Shared Function BouncyCastleCipher(s As IO.Stream, layer As String, kdf As Security.Cryptography.Rfc2898DeriveBytes, encrypt As Boolean) As IO.Stream
        Dim cipher As Org.BouncyCastle.Crypto.IBufferedCipher = Org.BouncyCastle.Security.CipherUtilities.GetCipher(If(layer = "RC4", layer, layer & "/CBC/PKCS7Padding"))
        Dim parameters As Org.BouncyCastle.Crypto.ICipherParameters = Org.BouncyCastle.Security.ParameterUtilities.CreateKeyParameter(layer, kdf.GetBytes(32))
        If cipher.GetBlockSize() > 0 Then parameters = New Org.BouncyCastle.Crypto.Parameters.ParametersWithIV(parameters, kdf.GetBytes(cipher.GetBlockSize()))
        cipher.Init(encrypt, parameters)
        If encrypt Then Return New Org.BouncyCastle.Crypto.IO.CipherStream(s, Nothing, cipher)
        Return New Org.BouncyCastle.Crypto.IO.CipherStream(s, cipher, Nothing)
    End Function

    ' A zip archive holding the one file: "Zip" without password, the others protected by the
    ' password with ZipCrypto or WinZip AES.
    Private Shared Function ZipLayer(s As IO.Stream, layer As String, password As String, encrypt As Boolean, entryName As String) As IO.Stream
        If Not encrypt Then
            Dim unzip As New Ionic.Zip.ZipInputStream(s)
            unzip.Password = password
            unzip.GetNextEntry()
            Return unzip
        End If
        Dim zip As New Ionic.Zip.ZipOutputStream(s)
        If layer <> "Zip" Then
            zip.Password = password
            zip.Encryption = If(layer = "ZipCrypto", Ionic.Zip.EncryptionAlgorithm.PkzipWeak, If(layer = "ZipAes128", Ionic.Zip.EncryptionAlgorithm.WinZipAes128, Ionic.Zip.EncryptionAlgorithm.WinZipAes256))
        End If
        zip.PutNextEntry(entryName)
        Return zip
    End Function
End Class
