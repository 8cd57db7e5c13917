''' <summary>
''' Codes made here start with a random key byte, so encoding the same input twice gives different
''' strings. Compare decoded bytes, never encoded text.
''' </summary>
Friend Module Base32
    ''' <summary>
    ''' The decoder maps each symbol to the first position where it appears in this alphabet, so
    ''' every symbol must appear only once.
    ''' </summary>
    Private Const VALID_CHARS As String = "0AB1CD2EF3GH4JK5LM6NP7QR8TUV9WXY"
    ''' <summary>
    ''' Effettua la conversione da Stringa a Base32a
    ''' </summary>
    ''' <param name="str">Stringa input </param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function StrToBase32(ByVal str As String) As String
        ' In Visual Basic a Nothing string also equals String.Empty here, so both give an empty
        ' result.
        If str = String.Empty Then
            Return String.Empty
        End If

        Return BytesToBase32(StringToBytes(str))
    End Function

    ''' <summary>
    ''' Cobverte la stringa Base32 in una stringa di caratteri
    ''' </summary>
    ''' <param name="Base32Str"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Base32ToStr(ByVal Base32Str As String) As String
        Return BytesToString(Base32ToBytes(Base32Str))
    End Function

    ''' <summary>
    ''' Traduce la sequenza di bytes in una stringa Base32
    ''' </summary>
    ''' <param name="bytes">sequenza da tradure</param>
    ''' <returns>Stringa Base32</returns>
    ''' <remarks></remarks>
    Public Function BytesToBase32(ByVal bytes As Byte()) As String
        Dim stringa As String = String.Empty
        Dim strBase32 As String = String.Empty

        Dim count As Integer
        Dim j As Integer
        Dim k As Integer

        Dim bytesOut As Byte()

        'Il numero dei bytes + 2 (checksum) deve essere un multiplo di 5
        'se non è cosi aggiungo dei padding allo stream da codificare
        If (bytes.Length + 2) Mod 5 <> 0 Then
            ' The output length is bytes + 2 rounded up to a multiple of 5. For example, 3 input
            ' bytes give 5 output bytes and 4 input bytes give 10.
            ReDim bytesOut(((bytes.Length + 2) \ 5 + 1) * 5 - 1)
        Else
            ReDim bytesOut(bytes.Length + 2 - 1)
        End If

        'bytes generati in modo random. Il primo byte e' la chiave di codifica
        'viene inserita in modo random 
        Randomize()
        ' Byte 0 is a random key from 0 to 255. Each following byte is the input byte plus the
        ' previous output byte mod 256, so decoding subtracts neighbouring bytes.
        bytesOut(0) = CByte(255 * Rnd())
        For count = 1 To bytes.Length
            bytesOut(count) = CByte((CInt(bytes(count - 1)) + bytesOut(count - 1)) Mod 256)
        Next

        'Una volta che ho finito con i bytes della password riempio
        'i bytes di padding ripetendo il byte precedente.
        For count = bytes.Length + 1 To bytesOut.Length - 2
            ' Repeating the previous byte makes padding decode to zero bytes. Padded input
            ' therefore decodes with trailing Chr(0) characters.
            bytesOut(count) = bytesOut(count - 1)
        Next

        'Il checksum viene messo nel ultimo byte. Per il calcolo 
        'utilizziamo tutti i bytes prima.
        For count2 As Integer = 0 To bytesOut.Length - 2
            k += bytesOut(count2)
        Next
        ' The checksum is the sum of all preceding bytes mod 256.
        bytesOut(bytesOut.Length - 1) = CByte(k Mod 256)

        'Generiamo la stringa Esadecimale
        For count = 0 To bytesOut.Length - 1
            stringa += Hex(bytesOut(count)).PadLeft(2, "0"c)
        Next

        'Estraggo 5 caratteri alla volta (40 bits)
        'e creo la stringa Base32
        For count = 0 To (stringa.Length \ 5) - 1
            ' Each 5 hex digits hold 20 bits, written as 4 five-bit symbols with the least
            ' significant first. So 5 bytes give 10 hex digits and 8 characters.
            k = CInt("&H" & Mid$(stringa, 1 + count * 5, 5))

            For j = 1 To 4
                strBase32 += VALID_CHARS(k Mod 32)
                k \= 32
            Next
        Next

        Return strBase32

    End Function

    ''' <summary>
    ''' Traduce la stringa in una sequenza di bytes cosi come definito 
    ''' nell'algoritmo
    ''' </summary>
    ''' <param name="Base32Str">stringa da convertire</param>
    ''' <returns>Sequenza di bytes. null in caso di errore</returns>
    ''' <remarks></remarks>
    Public Function Base32ToBytes(ByVal Base32Str As String) As Byte()
        Dim count As Integer
        Dim j As Integer
        Dim i As Integer
        Dim k As Integer
        Dim hexString As String = String.Empty

        ' Any failure, including a Nothing input, returns Nothing instead of throwing. A length
        ' that is a multiple of 8 gives an even number of 20-bit groups, so the hex splits into
        ' whole bytes.
        Try
            'LA lunghezza della stringa deve essere un multiplo di 8
            If Base32Str.Length Mod 8 = 0 Then
                For count = 0 To (Base32Str.Length \ 4) - 1
                    k = 0
                    For j = 0 To 3
                        ' indice counts from 1 and returns 0 for a character outside the alphabet,
                        ' hence the i - 1.
                        i = indice(Base32Str.Chars(count * 4 + j))
                        If i <> 0 Then
                            k += (i - 1) * CInt(32 ^ j)
                        Else
                            'Carattere non valido
                            Return Nothing
                        End If
                    Next
                    ' Four symbols never exceed FFFFF, so padding to 5 digits restores exactly the
                    ' hex group the encoder read.
                    hexString += Hex(k).PadLeft(5, "0"c)
                Next

                Dim bytes(hexString.Length \ 2 - 1) As Byte
                Dim bytesOut As Byte()

                For count = 0 To CInt(hexString.Length / 2) - 1
                    bytes(count) = CByte("&H" & Mid$(hexString, count * 2 + 1, 2))
                Next

                'l'ultimo byte e' il checksum che calcoliamo
                k = 0
                For count = 0 To bytes.Length - 2
                    k += bytes(count)
                Next

                ' A mismatch means the code was mistyped or altered.
                If bytes(bytes.Length - 1) <> CByte(k Mod 256) Then
                    Return Nothing
                Else
                    'la chiave e' il primo elemento
                    ReDim bytesOut(bytes.Length - 3)

                    For count = 0 To bytes.Length - 3
                        ' The output drops the key and the checksum, so it is 2 bytes shorter than
                        ' the decoded block, with padding included as zeros.
                        bytesOut(count) = CByte((CInt(bytes(count + 1)) - bytes(count) + 256) Mod 256)
                    Next
                End If

                Return bytesOut

            Else
                Return Nothing
            End If

        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' Toglie il Separatore (carattere -) ad una stringa Base32 che
    ''' lo prevede a garaqnzia dell'internazionalizzazione
    ''' </summary>
    ''' <param name="str">stringa di input</param>
    ''' <returns>
    ''' '' null se la stringa non risulta corretta
    ''' </returns>
    ''' <remarks></remarks>
    Public Function TogliSeparatore(ByVal str As String) As String
        Dim chkString As String
        Dim length As Integer

        'Controllo della lunghezza che deve risultare pari a
        '4 volte quella della stringa passata senza separatore
        'in caso di errore ritorna una stringa vuota
        If str Is Nothing Then
            Return Nothing
        End If

        If str = String.Empty Then
            Return String.Empty
        End If

        'chkString serve per controllare la lunghezza della stringa senza 
        'separatore prima di inviarla verso la conversione
        If (str.Length + 1) Mod 5 = 0 Then
            ' Grouped text with n groups of 4 has n-1 dashes and length 5n-1. For example, 39
            ' characters must reduce to 32.
            length = ((str.Length + 1) \ 5) * 4

            'qui si controlla anche la esistenza del separatore
            chkString = String.Join(String.Empty, str.Split("-"c))
            ' Through the length, only the number of dashes is verified, not where they sit.
            If chkString.Length = length Then
                Return chkString
            End If
        End If

        ' A wrongly shaped string returns empty. Only a Nothing input returns Nothing.
        Return String.Empty
    End Function

    ''' <summary>
    ''' Inserisce il separatore in una stringa
    ''' </summary>
    ''' <param name="str">Stringa in ingresso</param>
    ''' <returns>Stringa con separatore. null in caso di stringa nulla</returns>
    ''' <remarks></remarks>
    Public Function InserisciSeparatore(ByVal str As String) As String
        Dim myStr As String = String.Empty

        If str Is Nothing Then
            Return Nothing
        End If

        If str = String.Empty Then
            Return String.Empty
        End If

        ' A length that is not a multiple of 4 returns an empty string.
        If (str.Length Mod 4 = 0) Then
            Dim i As Integer
            For i = 0 To (str.Length \ 4) - 1
                If i <> 0 Then
                    myStr += "-"
                End If
                myStr += (Mid$(str, i * 4 + 1, 4))

            Next
            Return myStr
        Else
            Return String.Empty
        End If
    End Function

    '----------------
    'indice restituisce la posizione (a partire da 1) del carattere nell'alfabeto
    '----------------
    Private Function indice(ByVal c As Char) As Integer
        Dim i As Integer

        'altrimenti è un carattere che deve far scattare un'eccezione
        For i = 0 To VALID_CHARS.Length - 1
            If VALID_CHARS(i) = c Then
                Return i + 1
            End If
        Next

        ' 0 marks a character outside the alphabet.
        Return 0
    End Function

    ''' <summary>
    ''' Converte una sequenza di caratteri in una Stringa
    ''' </summary>
    ''' <param name="bytes">Caratteri da convertire</param>
    ''' <returns>Stringa convertita; String.Empty in caso di input non valido</returns>
    ''' <remarks></remarks>
    Public Function BytesToString(ByVal bytes As Byte()) As String
        Dim count As Integer
        Dim str As String = String.Empty

        If bytes Is Nothing Then
            Return String.Empty
        End If

        For count = 0 To bytes.Length - 1
            str += Chr(bytes(count))
        Next

        Return str
    End Function

    ''' <summary>
    ''' Converte una stringa in una sequenza di caratteri
    ''' </summary>
    ''' <param name="str">Stringa contenente caratteri da convertire</param>
    ''' <returns>Sequenza generata; null in caso di input non valido</returns>
    ''' <remarks></remarks>
    Public Function StringToBytes(ByVal str As String) As Byte()
        Dim count As Integer

        If str = String.Empty Then
            Return Nothing
        End If

        Dim bytes(str.Length - 1) As Byte

        For count = 0 To str.Length - 1
            ' A character whose Asc value falls outside 0-255 makes CByte throw.
            bytes(count) = CByte(Asc(str.Chars(count)))
        Next

        Return bytes
    End Function

End Module
