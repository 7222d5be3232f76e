Imports System.Security.Cryptography
''' <summary>
''' Encodes a string into three hex pieces separated by a bar, and decodes it back. GetCodedString
''' draws a random nine-digit key and XORs both the text and a checksum with it through CodeDecode.
''' It hex-encodes each result and stores the key itself, XORed with the fixed private key, as the
''' first piece. GetDecodedString reverses this: it recovers the key from piece one and the checksum
''' from piece three. It returns the decoded piece two only if the character-code sum of piece two
''' matches that checksum.
''' </summary>
Public Module FuncGlobCoder

    '--- Lizenz - Privater Key ----------------------------
    Private Const csPrivateKey = "1234567890"
    ''' <summary>
    ''' Separator between the three pieces; GetLizenzPiece splits on it.
    ''' </summary>
    Private Const csDFCS = "|"
    '------------------------------------------------------
    ' Name      : GetCodedString
    ' Desc      : Gibt den CodedString zurück
    '------------------------------------------------------
    Public Function GetCodedString(ByVal sStr As String) As String

        Dim sKey As String
        Dim sPrivateCodedKey As String
        Dim sCodedString As String
        Dim sCodedChkSum As String
        Dim sPublicCodedKey As String

        ' A fresh key is drawn on each call, so the same input gives different output each time.
        sKey = GenerateKey()

        sPublicCodedKey = CodeDecode(sKey, csPrivateKey)
        sPublicCodedKey = CodeToHex(sPublicCodedKey)

        sCodedString = CodeDecode(sStr, sKey)
        sCodedString = CodeToHex(sCodedString)

        ' The checksum is taken over the hex text, not the plain text, because that is what
        ' CheckCodedChkSum recomputes when decoding.
        sCodedChkSum = GetGeneratedChkSum(sCodedString)
        sCodedChkSum = CodeDecode(sCodedChkSum, sKey)
        sCodedChkSum = CodeToHex(sCodedChkSum)

        ' Result layout is key piece, data piece, checksum piece.
        GetCodedString = sPublicCodedKey & csDFCS & sCodedString & csDFCS & sCodedChkSum

    End Function

    '------------------------------------------------------
    ' Name      : GetDecodedString
    ' Desc      : Gibt den decodierten String zurück
    '------------------------------------------------------
    Public Function GetDecodedString(ByVal sStr As String) As String
        Dim sKey As String
        Dim sCodedString As String
        Dim sChkSum As String
        Dim sReturnString As String = Nothing

        ' Empty input, or a checksum that does not match, returns Nothing.
        If Not sStr = "" Then
            sKey = CodeDecode(HexToCode(GetLizenzPiece(sStr, 1)), csPrivateKey)
            sChkSum = CodeDecode(HexToCode(GetLizenzPiece(sStr, 3)), sKey)
            If CheckCodedChkSum(GetLizenzPiece(sStr, 2), sChkSum) Then
                sReturnString = CodeDecode(HexToCode(GetLizenzPiece(sStr, 2)), sKey)
            End If
        End If

        GetDecodedString = sReturnString
    End Function

    '------------------------------------------------------
    ' Name      : GetLizenzPiece
    ' Desc      : Gibt das entsprechende Lizenzteil zurück
    '------------------------------------------------------
    Public Function GetLizenzPiece(ByVal sLicenseKey As String, ByVal nPiece As Integer) As String
        Dim arsLizenz() As String
        arsLizenz = Split(sLicenseKey, csDFCS)
        ' Pieces are numbered from one, and asking past the last gives Nothing; for "a|b|c", piece
        ' 3 is "c" and piece 4 is Nothing.
        If nPiece <= UBound(arsLizenz) + 1 Then
            GetLizenzPiece = arsLizenz(nPiece - 1)
        Else
            GetLizenzPiece = Nothing
        End If
    End Function

    '------------------------------------------------------
    ' Name      : CheckCodedChkSum
    ' Desc      : Gibt den CheckSum zurück
    '------------------------------------------------------
    Private Function CheckCodedChkSum(ByVal sCodedString As String, ByVal sChkSum As String) As Boolean
        Dim nPos As Integer
        Dim nLen As Integer
        Dim lChkSum As Long = 0
        nLen = Len(sCodedString)
        For nPos = 1 To nLen
            lChkSum = lChkSum + Asc(Mid(sCodedString, nPos, 1))
        Next
        ' Val reads the leading digits of the decoded checksum string, and that number is compared
        ' with the sum.
        CheckCodedChkSum = CBool(lChkSum = Val(sChkSum))
    End Function

    '------------------------------------------------------
    ' Name      : CodeDecode
    ' Desc      : Codiert bzw. decodiert den String anhand des Keys
    '------------------------------------------------------
    Private Function CodeDecode(ByVal sText As String, ByVal sKey As String) As String
        Dim nPos As Integer
        Dim nLen As Integer

        ' A non-digit key character makes CLng fail, and the handler then returns Nothing.
        On Error GoTo L1

        CodeDecode = Nothing

        If Not sText = "" Then
            If Not sKey = "" Then
                nLen = Len(sText)
                For nPos = 1 To nLen
                    ' Each character is XORed with one key digit, walking the key backwards; with
                    ' a nine-digit key, position 1 uses digit 8, position 8 uses digit 1 and
                    ' position 9 uses digit 9. XORing twice with the same key restores the text,
                    ' so this one function both codes and decodes.
                    CodeDecode = CodeDecode & Chr(Asc(Mid(sText, nPos, 1)) Xor CLng(Mid(sKey, Len(sKey) - (nPos Mod Len(sKey)), 1)))
                Next

            End If
        End If

L0:
        On Error GoTo 0
        Exit Function

L1:
        CodeDecode = Nothing
        Resume L0

    End Function

    '------------------------------------------------------
    ' Name      : CodeToHex
    'Short Desc. : Funktion zum Kodieren des Strings
    '------------------------------------------------------
    Private Function CodeToHex(ByVal sStr As String) As String

        Dim i As Integer

        CodeToHex = Nothing

        For i = 1 To Len(sStr)
            ' Each character code becomes its hex digits, with no separator.
            CodeToHex = CodeToHex & Hex(Asc(Mid(sStr, i, 1)))
        Next

    End Function

    '------------------------------------------------------
    ' Name      : GenerateKey
    ' Desc      : Gibt den Key zurück
    '------------------------------------------------------
    Private Function GenerateKey() As String
        Dim abRandom(3) As Byte
        Using rng As RandomNumberGenerator = RandomNumberGenerator.Create()
            rng.GetBytes(abRandom)
        End Using
        ' The remainder lies in 0..999999999, and adding 111111111 gives 111111111..1111111110.
        ' Left then keeps nine digits, so the key is always nine digits; for example, 999999999
        ' becomes 1111111110 and then 111111111.
        GenerateKey = Left(CStr(BitConverter.ToUInt32(abRandom, 0) Mod 1000000000UI + 111111111UI), 9)
    End Function

    '------------------------------------------------------
    ' Name      : GetGeneratedChkSum
    ' Codierten String übernehmen und Summe über alle ASCII-Codes bilden
    ' und CheckSum zurück geben
    '------------------------------------------------------
    Private Function GetGeneratedChkSum(ByVal s As String) As String
        Dim i As Integer
        Dim lChkSum As Long = 0

        For i = 1 To Len(s)
            lChkSum = lChkSum + Asc(Mid(s, i, 1))
        Next
        ' The Long sum is returned as its decimal string.
        GetGeneratedChkSum = lChkSum

    End Function

    '------------------------------------------------------
    ' Name      : HexToCode
    ' Desc      : Funktion zum Decodieren des Strings
    '------------------------------------------------------
    Private Function HexToCode(ByVal sStr As String) As String
        Dim i As Integer
        HexToCode = Nothing
        For i = 1 To Len(sStr) Step 2
            ' Reads two hex digits per character, the reverse of CodeToHex.
            HexToCode = HexToCode & Chr(Val("&H" & Mid(sStr, i, 2)))
        Next
    End Function
End Module
