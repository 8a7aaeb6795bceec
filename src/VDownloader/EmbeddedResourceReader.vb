Imports System.IO
Imports System.Reflection
Imports System.Security.Cryptography
Imports System.IO.Compression

Namespace VDownloader
''' <summary>
''' Decodes an embedded resource stream whose first byte is a flag set: bit 1 means DES-encrypted
''' with an 8-byte IV and an 8-byte key following, and bit 2 means Deflate-compressed; flags 3 runs
''' decryption first and then decompression.
''' </summary>
Friend NotInheritable Class EmbeddedResourceReader

	''' <summary>
	''' Both buffers are shared across calls and reset each time, which is why ReadBytes holds
	''' s_LockObj for its whole body.
	''' </summary>
	Private Shared s_EncryptionStream As MemoryStream = Nothing
	Private Shared s_CompressionStream As MemoryStream = Nothing
	Private Shared s_LockObj As New Object
	''' <summary>
	''' Integer.MaxValue marks that the decryption buffer is sized from the length of the first
	''' encrypted stream it sees.
	''' </summary>
	Private Shared s_EncryptionStreamInitialCapacity As Integer = Integer.MaxValue
	Private Shared s_CompressionStreamInitialCapacity As Integer = 57344

	Friend Shared Function ReadBytes( _
		ByVal embededFileStream As Stream) As Byte()

		SyncLock s_LockObj

			Dim stream As Stream = embededFileStream
			Dim encrStream As MemoryStream = Nothing

			' Reading advances the stream, so the IV, key and payload are read from the position
			' just after this byte; the stream must support Length and Position.
			Dim flags As Byte = CByte(embededFileStream.ReadByte())

			' decrypt first
			If ((flags And 1) <> 0) Then

				Dim des As New DESCryptoServiceProvider

				' retreive the IV from the file
				Dim IV As Byte() = New Byte(7) {}
				embededFileStream.Read(IV, 0, 8)
				des.IV = IV

				' retreive the Key from the file
				Dim key As Byte() = New Byte(7) {}
				embededFileStream.Read(key, 0, 8)

				Dim allZeroKey As Boolean = True

				For Each b As Byte In key
					If (b <> 0) Then
						allZeroKey = False
						Exit For
					End If
				Next

				' A stored key of all zeros is replaced by the executing assembly's public key
				' token.
				If (allZeroKey) Then

					' Our default key is the public key token.
					key = Assembly.GetExecutingAssembly().GetName().GetPublicKeyToken()
				End If

				des.Key = key

                If (s_EncryptionStream Is Nothing) Then
                    If (s_EncryptionStreamInitialCapacity = Integer.MaxValue) Then
                        s_EncryptionStream = New MemoryStream(CInt(embededFileStream.Length))
                    Else
                        s_EncryptionStream = New MemoryStream(s_EncryptionStreamInitialCapacity)
                    End If

                End If

                s_EncryptionStream.Position = 0
                s_EncryptionStream.SetLength(0)

                ' Now decrypt the incoming source stream into the output stream
                Dim transform As ICryptoTransform = des.CreateDecryptor
                Dim inBlockSize As Integer = transform.InputBlockSize
                Dim outBlockSize As Integer = transform.OutputBlockSize

                ' bufIn is parsed by the Decryptor 
                ' bufOut is filled up by the Decryptor 
                Dim bufOut As Byte() = New Byte(transform.OutputBlockSize - 1) {}
                Dim bufIn As Byte() = New Byte(transform.InputBlockSize - 1) {}

                ' Only full blocks strictly before the end are fed to TransformBlock, so the last
                ' block always goes to TransformFinalBlock, which removes padding; with 24 payload
                ' bytes starting at offset 17 of a 41-byte stream, the blocks at 17 and 25 are
                ' transformed and the final 8 bytes at 33 are finalized.
                Dim inIndex As Integer = CInt(embededFileStream.Position)
                While (inIndex + inBlockSize < embededFileStream.Length)
                    embededFileStream.Read(bufIn, 0, inBlockSize)

                    Dim outCount As Integer = transform.TransformBlock(bufIn, 0, inBlockSize, bufOut, 0)
                    s_EncryptionStream.Write(bufOut, 0, outCount)
                    inIndex += inBlockSize
                End While

                embededFileStream.Read(bufIn, 0, CInt(embededFileStream.Length - inIndex))
                Dim finalBuff As Byte() = _
                    transform.TransformFinalBlock(bufIn, 0, CInt(embededFileStream.Length - inIndex))
                s_EncryptionStream.Write(finalBuff, 0, finalBuff.Length)

                ' The input to our next Decompressor stage is what we 
                ' have formally decrypted into the encrStream.
                stream = s_EncryptionStream

                ' Rewound so the decompressor reads the decrypted bytes from the start.
                stream.Position = 0
                encrStream = s_EncryptionStream
            End If

            If ((flags And 2) <> 0) Then
                ' Now decompress
                Try
                    If (s_CompressionStream Is Nothing) Then
                        If (s_CompressionStreamInitialCapacity = Integer.MinValue) Then
                            s_CompressionStream = New MemoryStream(CInt(stream.Length) * 2)
                        Else
                            s_CompressionStream = New MemoryStream(s_CompressionStreamInitialCapacity)
                        End If
                    End If

                    s_CompressionStream.Position = 0
                    s_CompressionStream.SetLength(0)

                    ' The input is the decrypted buffer when bit 1 was set, otherwise the original
                    ' stream from just after the flag byte.
                    Dim decompStream As DeflateStream =
                        New DeflateStream(stream, CompressionMode.Decompress)

                    Dim bufferLength As Integer = &H3E8

                    Dim buffer As Byte()
                    buffer = New Byte(bufferLength - 1) {}

                    Dim decompReadCount As Integer

                    ' Reads in 1000-byte chunks and stops after the first read that returns less
                    ' than a full chunk.
                    Do
                        decompReadCount = decompStream.Read(buffer, 0, bufferLength)

                        If (decompReadCount > 0) Then
                            s_CompressionStream.Write(buffer, 0, decompReadCount)
                        End If
                    Loop While (decompReadCount >= bufferLength)

                    encrStream = s_CompressionStream

                Catch

                End Try

            End If

            ' ToArray copies the buffer contents, so the returned array is unaffected when the
            ' next call reuses the shared buffer; if decompression threw, the decrypted bytes are
            ' returned instead.
            If (Not encrStream Is Nothing) Then
                Try
                    Return encrStream.ToArray()
                Finally

                End Try

            Else

                ' With no flag bits set, the bytes remaining after the flag byte are returned as
                ' they are.
                Dim buff As Byte() = New Byte(CInt(embededFileStream.Length - embededFileStream.Position) - 1) {}
                embededFileStream.Read(buff, 0, buff.Length)
                Return buff
            End If
        End SyncLock
    End Function


End Class

End Namespace
