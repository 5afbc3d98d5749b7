Module ApplicationEvent
    ''' <summary>
    ''' Hashes the trimmed string's UTF-16 bytes with MD5 and returns them as hex pairs joined by
    ''' hyphens, e.g. "0A-1B-…", which is 47 characters for the 16-byte digest.
    ''' </summary>
    Function func5(ByVal [str] As String) As String
        Return BitConverter.ToString(CType(System.Security.Cryptography.CryptoConfig.CreateFromName("MD5"), System.Security.Cryptography.HashAlgorithm).ComputeHash((New System.Text.UnicodeEncoding).GetBytes(Trim([str]))))
    End Function
    ''' <summary>
    ''' Turns a string into its UTF-8 byte values written in decimal and joined by underscores, so
    ''' "AB" gives "65_66"; jmb reverses this.
    ''' </summary>
    Public Function jma(ByVal JM As String)
        Dim M() As Byte, t As Integer, JM1 As String = ""
        Try
            M = System.Text.Encoding.UTF8.GetBytes(JM)
            For t = 0 To UBound(M)
                JM1 = JM1 & M(t) & "_"
            Next
            ' Drops the trailing underscore the loop leaves after the last byte.
            JM1 = Left(JM1, Len(JM1) - 1)
        Catch ex As Exception When JM1 <= 0
        End Try
        jma = JM1
    End Function
    Public Function jmb(ByVal JM As String)
        Dim M() As Byte, t As Integer, t1() As Object, JM1 As String = ""
        Try
            ' Splits on underscores and converts each piece back to a byte; a non-numeric piece or
            ' one outside 0–255 throws before JM1 is set, so the empty Catch makes the result an
            ' empty string.
            t1 = Split(JM, "_") : ReDim Preserve M(UBound(t1)) : For t = 0 To UBound(t1) : M(t) = t1(t) : Next
            JM1 = System.Text.Encoding.UTF8.GetString(M)
        Catch ex As Exception
        End Try
        jmb = JM1
    End Function
    ''' <summary>
    ''' Returns True only when Ocdbr exactly equals a 17-character slice of an MD5 hex string, then
    ''' a hyphen, then sOcdb. The hashed text is a fixed prefix, then Ocdbm(TOcdb), then sOcdb.
    ''' xosb, Ws3cr, BJDXCr and CFOUs repeat this check with their own matching helper.
    ''' </summary>
    Public Function Ocdb(sOcdb As String, TOcdb As String, Ocdbr As String)
        Dim Ocdbz As String, Ocdbf As Boolean = False
        ' If deriving Ocdbz fails, it stays empty and the comparison still runs instead of
        ' raising.
        On Error Resume Next
        Ocdbz = ""
        Ocdbz = Ocdbm(TOcdb)
        Dim Ocdbs As String = "11010010100101001001" & Ocdbz & sOcdb
        Select Case Ocdbr
            ' Takes characters 7 to 23 of the hash, which are the third through eighth hex pairs
            ' with their hyphens between. For example, "AA-BB-CC-DD-EE-FF-11-22-…" yields
            ' "CC-DD-EE-FF-11-22".
            Case Mid(func5(Ocdbs), 7, 17) & "-" & sOcdb
                Ocdbf = True
            Case Else
                Ocdbf = False
        End Select
        Ocdb = Ocdbf
    End Function
    Public Function Ocdbm(Ocdbn As String)
        Dim Ocdbk As String = ""
        ' Joins the byte-number encodings of three overlapping slices: characters 3–9, 7–17 and
        ' 9–15. Mid clips at the string's end, so short input gives shorter or empty slices.
        ' xosbm, Ws3crm, BJDXCrm, CFOUsm and mmm compute the same thing.
        Ocdbk = jma(Mid(Ocdbn, 3, 7)) & "" & jma(Mid(Ocdbn, 7, 11)) & jma(Mid(Ocdbn, 9, 7))
        Ocdbm = Ocdbk
    End Function
    Public Function xosb(sxosb As String, Txosb As String, xosbr As String)
        Dim xosbz As String, xosbf As Boolean = False
        On Error Resume Next
        xosbz = ""
        xosbz = xosbm(Txosb)
        Dim xosbs As String = "11010010100101001001" & xosbz & sxosb
        Select Case xosbr
            Case Mid(func5(xosbs), 7, 17) & "-" & sxosb
                xosbf = True
            Case Else
                xosbf = False
        End Select
        xosb = xosbf
    End Function
    Public Function xosbm(xosbn As String)
        Dim xosbk As String = ""
        xosbk = jma(Mid(xosbn, 3, 7)) & "" & jma(Mid(xosbn, 7, 11)) & jma(Mid(xosbn, 9, 7))
        xosbm = xosbk
    End Function
    Public Function Ws3cr(sWs3cr As String, TWs3cr As String, Ws3crr As String)
        Dim Ws3crz As String, Ws3crf As Boolean = False
        On Error Resume Next
        Ws3crz = ""
        Ws3crz = Ws3crm(TWs3cr)
        Dim Ws3crs As String = "11010010100101001001" & Ws3crz & sWs3cr
        Select Case Ws3crr
            Case Mid(func5(Ws3crs), 7, 17) & "-" & sWs3cr
                Ws3crf = True
            Case Else
                Ws3crf = False
        End Select
        Ws3cr = Ws3crf
    End Function
    Public Function Ws3crm(Ws3crn As String)
        Dim Ws3crk As String = ""
        Ws3crk = jma(Mid(Ws3crn, 3, 7)) & "" & jma(Mid(Ws3crn, 7, 11)) & jma(Mid(Ws3crn, 9, 7))
        Ws3crm = Ws3crk
    End Function
    Public Function BJDXCr(sBJDXCr As String, TBJDXCr As String, BJDXCrr As String)
        Dim BJDXCrz As String, BJDXCrf As Boolean = False
        On Error Resume Next
        BJDXCrz = ""
        BJDXCrz = BJDXCrm(TBJDXCr)
        Dim BJDXCrs As String = "11010010100101001001" & BJDXCrz & sBJDXCr
        Select Case BJDXCrr
            Case Mid(func5(BJDXCrs), 7, 17) & "-" & sBJDXCr
                BJDXCrf = True
            Case Else
                BJDXCrf = False
        End Select
        BJDXCr = BJDXCrf
    End Function
    Public Function BJDXCrm(BJDXCrn As String)
        Dim BJDXCrk As String = ""
        BJDXCrk = jma(Mid(BJDXCrn, 3, 7)) & "" & jma(Mid(BJDXCrn, 7, 11)) & jma(Mid(BJDXCrn, 9, 7))
        BJDXCrm = BJDXCrk
    End Function
    Public Function CFOUs(sCFOUs As String, TCFOUs As String, CFOUsr As String)
        Dim CFOUsz As String, CFOUsf As Boolean = False
        On Error Resume Next
        CFOUsz = ""
        CFOUsz = CFOUsm(TCFOUs)
        Dim CFOUss As String = "11010010100101001001" & CFOUsz & sCFOUs
        Select Case CFOUsr
            Case Mid(func5(CFOUss), 7, 17) & "-" & sCFOUs
                CFOUsf = True
            Case Else
                CFOUsf = False
        End Select
        CFOUs = CFOUsf
    End Function
    Public Function CFOUsm(CFOUsn As String)
        Dim CFOUsk As String = ""
        CFOUsk = jma(Mid(CFOUsn, 3, 7)) & "" & jma(Mid(CFOUsn, 7, 11)) & jma(Mid(CFOUsn, 9, 7))
        CFOUsm = CFOUsk
    End Function
    Public Function mmm(mm As String)
        Dim mmm1 As String = ""
        mmm1 = jma(Mid(mm, 3, 7)) & "" & jma(Mid(mm, 7, 11)) & jma(Mid(mm, 9, 7))
        mmm = mmm1
    End Function
    Public Function ZiFu(zStr As String)
        ' Doubles single quotes and strips tabs, so the text can sit inside a single-quoted SQL
        ' literal.
        zStr = Replace(zStr, "'", "''")
        zStr = Replace(zStr, vbTab, "")
        ZiFu = zStr
    End Function
    ''' <summary>
    ''' Left-pads B0val with zeros up to B0MinLength characters, e.g. ("42", 5) gives "00042". A
    ''' value already at or beyond that length comes back unchanged, and the padding can never be
    ''' longer than m.
    ''' </summary>
    Public Function Bu0(B0val As String, B0MinLength As Integer)
        Dim m As String = "00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000"
        If B0MinLength - Len(B0val) >= 0 Then

            ' When the lengths are equal, Mid returns an empty string and B0val is returned as is.
            Bu0 = Mid(m, 1, B0MinLength - Len(B0val)) & B0val

        Else

            Bu0 = B0val

        End If
    End Function
End Module
