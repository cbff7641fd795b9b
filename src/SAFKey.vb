Option Compare Text

''' <summary>
''' Builds and reads license keys that pack a customer code, user and document limits, two day
''' counts and many feature flags into a fixed-width text layout. GetKeyInfo lays out the fields and
''' encrypts them with mCryp1. It then puts a four-character checksum of that ciphertext in front,
''' encrypts the whole string again with mCryp2, and returns it as hex. CheckKeyInfo undoes only the
''' outer layer and recomputes the checksum. FillKeyInfo also undoes the inner layer and reads every
''' field back by fixed position into a SAFLicInfo. All three create the shared cipher pair through
''' KeyInit on first use.
''' </summary>
Friend Module SAFKey

    ''' <summary>
    ''' sLicOK is the first member and so the default value of Status, which FillKeyInfo relies on
    ''' when a key decodes without error.
    ''' </summary>
    Public Enum SAFLicStateEnum
        sLicOK
        sLicDemo
        sLicMissing
        sLicCorrupted
    End Enum

    ''' <summary>
    ''' Holds the decoded contents of a key; the counts are kept as plain numbers, while DocCount
    ''' and ManufacturingOrders travel in the key in whole thousands.
    ''' </summary>
    Public Structure SAFLicInfo
        Public Status As SAFLicStateEnum
        Public GenDate As DateTime
        Public SubscriptionDate As DateTime
        Public IsRented As Boolean
        Public CompanyCode As String
        Public UserCount As Integer
        Public DocCount As Integer
        Public PayrollUsers As Integer
        Public PersonnelUsers As Integer
        Public QlikViewUsers As Integer
        Public ManufacturingOrders As Integer

        Public Accountancy As Boolean
        Public Invoices As Boolean
        Public Store As Boolean
        Public CapitalAssets As Boolean
        Public Payroll As Boolean
        Public Personnel As Boolean
        Public Positioning As Boolean
        Public Service As Boolean
        Public Manufacturing As Boolean
        Public SQLServer As Boolean
        Public Oracle As Boolean
        Public MultiCurrency As Boolean
        Public MultiBase As Boolean
        Public Admin As Boolean
        Public ScreenDesign As Boolean
        Public VBAScripting As Boolean
        Public DocImport As Boolean
        Public ExcelImport As Boolean
        Public EMail As Boolean
        Public QlikView As Boolean
        Public ExtRegs As Boolean
        Public WEBLink As Boolean
        Public MultiLanguage As Boolean
        Public WEBOrders As Boolean
        Public Replication As Boolean
        Public ClosingRelations As Boolean
        Public Budgeting As Boolean
        Public Intrastat As Boolean
        Public Factoring As Boolean
        Public PDInvoiceTeleHansaEnabled As Boolean
        Public WImportEnabled As Boolean
        Public BookingImpExpEnabled As Boolean
        Public OtseKorrExpEnabled As Boolean
        Public TelemaEnabled As Boolean
        Public MobileJavaEnabled As Boolean
        Public KMA_PDA_Enabled As Boolean
        Public ReceiptDFromConsignmentD As Boolean
        Public AdminTables As Boolean
        Public E_Bills As Boolean
        Public FinanceCharge As Boolean
        Public MasterKey As Boolean


    End Structure
    ''' <summary>
    ''' Masks for the eight bits of one byte; each group of eight flags is packed into one byte and
    ''' written as two hex characters.
    ''' </summary>
    Private Const cBit1 As Byte = &H1
    Private Const cBit2 As Byte = &H2
    Private Const cBit3 As Byte = &H4
    Private Const cBit4 As Byte = &H8
    Private Const cBit5 As Byte = &H10
    Private Const cBit6 As Byte = &H20
    Private Const cBit7 As Byte = &H40
    Private Const cBit8 As Byte = &H80
    ''' <summary>
    ''' mCryp1 encrypts the field layout and mCryp2 wraps the checksum plus that ciphertext; both
    ''' stay Nothing until KeyInit runs.
    ''' </summary>
    Private mCryp1 As SAFCrypto.DES56
    Private mCryp2 As SAFCrypto.DES56

    ''' <summary>
    ''' Checks only that a key is present and that its checksum matches; it never opens the inner
    ''' layer, so feature flags and dates are not examined.
    ''' </summary>
    Public Function CheckKeyInfo(Optional ByVal pKey As String = "") As SAFLicStateEnum
        Dim lCheckKey As Integer, i As Integer
        Dim lCheckInfo As String = ""
        Dim lData As String = ""

        ' Lazy setup, shared with GetKeyInfo and FillKeyInfo, so any of them can be the first
        ' call.
        If mCryp1 Is Nothing Then KeyInit()
        CheckKeyInfo = SAFLicStateEnum.sLicOK


        If pKey = "" Then
            CheckKeyInfo = SAFLicStateEnum.sLicMissing
            Exit Function
        End If

        ' The key is hex text; after the outer decryption the plaintext is a four-character
        ' checksum followed by the inner ciphertext.
        lCheckInfo = mCryp2.Decrypt(SAFCrypto.Hexadecimal.Hex2Byte((pKey)))
        lData = Mid(lCheckInfo, 5)

        ' Fewer than five characters means there is nothing after the checksum; Mid on the line
        ' above just returns an empty string in that case.
        If Len(lCheckInfo) < 5 Then
            CheckKeyInfo = SAFLicStateEnum.sLicCorrupted
            Exit Function
        End If

        ' Sums the character codes of the inner ciphertext, the same sum GetKeyInfo wrote; for a
        ' payload "AB" the sum is 65 + 66 = 131, which must equal the header read back by Hex2Num.
        For i = 1 To Len(lData)
            lCheckKey = lCheckKey + Asc(Mid(lData, i, 1))
        Next i

        If lCheckKey <> SAFCrypto.Hexadecimal.Hex2Num(Left(lCheckInfo, 4)) Then CheckKeyInfo = SAFLicStateEnum.sLicCorrupted

    End Function

    ''' <summary>
    ''' Produces the key text for pKeyInfo. FillKeyInfo reads the plaintext at these fixed
    ''' positions: 1-4 generation day, 5-14 company code, 15-16 users, 17-19 documents in thousands,
    ''' and 20-29 five flag bytes. Then come 30-33 payroll users, 34-37 subscription day, 38-41
    ''' personnel users, 42-45 QlikView users, 46-47 manufacturing flag byte and 48-51 manufacturing
    ''' orders in thousands.
    ''' </summary>
    Public Function GetKeyInfo(ByRef pKeyInfo As SAFLicInfo) As String
        Dim lCheckKey As Integer, i As Integer
        Dim lData As String = ""
        Dim lTemp As Byte

        If mCryp1 Is Nothing Then KeyInit()
        ' Int drops the time part of the OLE Automation date, so only the whole day is stored;
        ' FillKeyInfo turns it back into midnight of that day.
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(Int(Now.ToOADate), 2)
        ' Right-aligns the code in ten characters with leading spaces; a longer code would widen
        ' the field and shift every later position that FillKeyInfo reads.
        lData = lData & String.Format("{0,10}", pKeyInfo.CompanyCode)
        ' Pads to two digits, so 7 becomes "07"; a count of 100 or more takes three characters and
        ' would shift the later fields.
        lData = lData & String.Format("{0,2:00}", pKeyInfo.UserCount)
        ' Integer division keeps whole thousands only: 25500 becomes 25, written "025", and
        ' decodes as 25000.
        lData = lData & String.Format("{0,3:000}", pKeyInfo.DocCount \ 1000)

        lTemp = 0
        If pKeyInfo.Accountancy Then lTemp = lTemp Or cBit1
        If pKeyInfo.Invoices Then lTemp = lTemp Or cBit2
        If pKeyInfo.Store Then lTemp = lTemp Or cBit3
        If pKeyInfo.CapitalAssets Then lTemp = lTemp Or cBit4
        ' PayrollUsers and PersonnelUsers are Integers used as conditions, so any nonzero count
        ' sets the bit.
        If pKeyInfo.PayrollUsers Then lTemp = lTemp Or cBit5
        If pKeyInfo.PersonnelUsers Then lTemp = lTemp Or cBit6
        If pKeyInfo.Positioning Then lTemp = lTemp Or cBit7
        If pKeyInfo.Service Then lTemp = lTemp Or cBit8
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        lTemp = 0
        ' The master bit is written only when the trimmed company code equals this exact value;
        ' FillKeyInfo applies the same test when reading.
        If pKeyInfo.MasterKey And Trim(pKeyInfo.CompanyCode) = "1641291532" Then lTemp = lTemp Or cBit1
        If pKeyInfo.SQLServer Then lTemp = lTemp Or cBit2
        If pKeyInfo.MultiCurrency Then lTemp = lTemp Or cBit3
        If pKeyInfo.WEBLink Then lTemp = lTemp Or cBit4
        If pKeyInfo.ScreenDesign Then lTemp = lTemp Or cBit5
        If pKeyInfo.Admin Then lTemp = lTemp Or cBit6
        If pKeyInfo.MultiLanguage Then lTemp = lTemp Or cBit7
        If pKeyInfo.WEBOrders Then lTemp = lTemp Or cBit8
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        lTemp = 0
        If pKeyInfo.DocImport Then lTemp = lTemp Or cBit1
        If pKeyInfo.ExcelImport Then lTemp = lTemp Or cBit2
        If pKeyInfo.ExtRegs Then lTemp = lTemp Or cBit3
        If pKeyInfo.Replication Then lTemp = lTemp Or cBit4
        If pKeyInfo.ClosingRelations Then lTemp = lTemp Or cBit5
        If pKeyInfo.Budgeting Then lTemp = lTemp Or cBit6
        If pKeyInfo.VBAScripting Then lTemp = lTemp Or cBit7
        If pKeyInfo.EMail Then lTemp = lTemp Or cBit8
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        lTemp = 0
        If pKeyInfo.MultiBase Then lTemp = lTemp Or cBit1
        If pKeyInfo.Intrastat Then lTemp = lTemp Or cBit2
        If pKeyInfo.Factoring Then lTemp = lTemp Or cBit3
        If pKeyInfo.PDInvoiceTeleHansaEnabled Then lTemp = lTemp Or cBit4
        If pKeyInfo.WImportEnabled Then lTemp = lTemp Or cBit5

        If pKeyInfo.BookingImpExpEnabled Then lTemp = lTemp Or cBit6

        If pKeyInfo.OtseKorrExpEnabled Then lTemp = lTemp Or cBit7

        If pKeyInfo.TelemaEnabled Then lTemp = lTemp Or cBit8

        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        lTemp = 0
        If pKeyInfo.MobileJavaEnabled Then lTemp = lTemp Or cBit1
        If pKeyInfo.KMA_PDA_Enabled Then lTemp = lTemp Or cBit2
        If pKeyInfo.ReceiptDFromConsignmentD Then lTemp = lTemp Or cBit3
        If pKeyInfo.AdminTables Then lTemp = lTemp Or cBit4
        If pKeyInfo.E_Bills Then lTemp = lTemp Or cBit5
        If pKeyInfo.FinanceCharge Then lTemp = lTemp Or cBit6
        ' QlikViewUsers is an Integer here, so any nonzero count sets this bit.
        If pKeyInfo.QlikViewUsers Then lTemp = lTemp Or cBit7
        If pKeyInfo.IsRented Then lTemp = lTemp Or cBit8
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        ' Zero-padded to four digits, so 12 becomes "0012".
        lData = lData & String.Format("{0,4:0000}", pKeyInfo.PayrollUsers)
        ' Same whole-day encoding as the generation date, placed at positions 34-37.
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(Int(pKeyInfo.SubscriptionDate.ToOADate), 2)

        lData = lData & String.Format("{0,4:0000}", pKeyInfo.PersonnelUsers)
        lData = lData & String.Format("{0,4:0000}", pKeyInfo.QlikViewUsers)

        lTemp = 0
        ' Any nonzero order count sets this flag byte's lowest bit.
        If pKeyInfo.ManufacturingOrders Then lTemp = lTemp Or cBit1
        lData = lData & SAFCrypto.Hexadecimal.Num2Hex(lTemp, 1)

        ' Orders are stored in whole thousands in four digits, so 12000 becomes "0012".
        lData = lData & String.Format("{0,4:0000}", pKeyInfo.ManufacturingOrders \ 1000)

        ' The checksum below runs over the ciphertext, not the plain layout, because CheckKeyInfo
        ' can verify it without the inner key.
        lData = mCryp1.Encrypt(lData)
        For i = 1 To Len(lData)
            lCheckKey = lCheckKey + Asc((Mid(lData, i, 1)))
        Next i
        ' The checksum goes in front of the ciphertext, the pair is encrypted with the outer
        ' cipher, and the bytes are turned into hex text.
        GetKeyInfo = SAFCrypto.Hexadecimal.Str2Hex(mCryp2.Encrypt(SAFCrypto.Hexadecimal.Num2Hex(lCheckKey, 2) & lData))

    End Function

    ''' <summary>
    ''' Decodes a key into a SAFLicInfo; Status stays at its default sLicOK on success and becomes
    ''' sLicMissing or sLicCorrupted otherwise.
    ''' </summary>
    Public Function FillKeyInfo(ByVal pKey As String) As SAFLicInfo
        Dim lCheckKey As Integer, i As Integer, J As Integer, lTemp As Byte
        Dim lAllData As String = ""
        Dim lData As String = ""
        J = 1
        J = 2
        Try
            J = 3
            If mCryp1 Is Nothing Then
                J = 4
                KeyInit()
                J = 5
            End If
            J = 6
            ' An empty key returns a structure where only Status is set.
            If pKey = "" Then
                J = 7
                FillKeyInfo.Status = SAFLicStateEnum.sLicMissing
                J = 8
                Exit Function
            End If
            J = 10
            lAllData = mCryp2.Decrypt(SAFCrypto.Hexadecimal.Hex2Byte(pKey))
            J = 11
            lData = Mid(lAllData, 5)
            J = 12
            For i = 1 To Len(lData)
                J = 13
                lCheckKey = lCheckKey + Asc(Mid(lData, i, 1))
                J = 14
            Next i

            J = 15
            ' Same checksum test as CheckKeyInfo; on failure every other field keeps its default
            ' value.
            If lCheckKey <> SAFCrypto.Hexadecimal.Hex2Num(Left(lAllData, 4)) Or Len(lAllData) < 5 Then
                J = 16
                FillKeyInfo.Status = SAFLicStateEnum.sLicCorrupted
                J = 17
            Else
                J = 18
                ' The inner decryption yields the plain layout built by GetKeyInfo.
                lData = mCryp1.Decrypt(lData)
                J = 19

                J = 20
                FillKeyInfo.GenDate = DateTime.FromOADate(SAFCrypto.Hexadecimal.Hex2Num(Left(lData, 4)))
                J = 21
                ' Keeps the leading padding spaces, which is why the master-key test trims the
                ' code.
                FillKeyInfo.CompanyCode = Mid(lData, 5, 10)
                J = 22
                ' Implicit conversion of the digits to Integer; non-numeric text throws and ends
                ' in the Catch as sLicCorrupted.
                FillKeyInfo.UserCount = Mid(lData, 15, 2)
                J = 23
                ' Three digits in thousands: "025" gives 25000.
                FillKeyInfo.DocCount = CInt(Mid(lData, 17, 3)) * 1000
                J = 24
                ' Each flag byte is two hex characters read back into a Byte and tested bit by bit
                ' below.
                lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 20, 2))
                J = 25
                FillKeyInfo.Accountancy = (lTemp And cBit1) = cBit1
                J = 26
                FillKeyInfo.Invoices = (lTemp And cBit2) = cBit2
                J = 27
                FillKeyInfo.Store = (lTemp And cBit3) = cBit3
                J = 28
                FillKeyInfo.CapitalAssets = (lTemp And cBit4) = cBit4
                J = 29
                FillKeyInfo.Payroll = (lTemp And cBit5) = cBit5
                J = 30
                FillKeyInfo.Personnel = (lTemp And cBit6) = cBit6
                J = 31
                FillKeyInfo.Positioning = (lTemp And cBit7) = cBit7
                J = 32
                FillKeyInfo.Service = (lTemp And cBit8) = cBit8
                J = 33
                lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 22, 2))
                J = 34
                FillKeyInfo.MasterKey = ((lTemp And cBit1) = cBit1) And (Trim(FillKeyInfo.CompanyCode) = "1641291532")
                J = 35
                FillKeyInfo.SQLServer = (lTemp And cBit2) = cBit2
                J = 36
                FillKeyInfo.MultiCurrency = (lTemp And cBit3) = cBit3
                J = 37
                FillKeyInfo.WEBLink = (lTemp And cBit4) = cBit4
                J = 38
                FillKeyInfo.ScreenDesign = (lTemp And cBit5) = cBit5
                J = 39
                FillKeyInfo.Admin = (lTemp And cBit6) = cBit6
                J = 40
                FillKeyInfo.MultiLanguage = (lTemp And cBit7) = cBit7
                J = 41
                FillKeyInfo.WEBOrders = (lTemp And cBit8) = cBit8
                J = 42
                lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 24, 2))
                J = 43
                FillKeyInfo.DocImport = (lTemp And cBit1) = cBit1
                J = 44
                FillKeyInfo.ExcelImport = (lTemp And cBit2) = cBit2
                J = 45
                FillKeyInfo.ExtRegs = (lTemp And cBit3) = cBit3
                J = 46
                FillKeyInfo.Replication = (lTemp And cBit4) = cBit4
                J = 47
                FillKeyInfo.ClosingRelations = (lTemp And cBit5) = cBit5
                J = 48
                FillKeyInfo.Budgeting = (lTemp And cBit6) = cBit6
                J = 49
                FillKeyInfo.VBAScripting = (lTemp And cBit7) = cBit7
                J = 50
                FillKeyInfo.EMail = (lTemp And cBit8) = cBit8

                J = 51
                lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 26, 2))

                J = 52
                FillKeyInfo.MultiBase = (lTemp And cBit1) = cBit1
                J = 53
                FillKeyInfo.Intrastat = (lTemp And cBit2) = cBit2
                J = 54
                FillKeyInfo.Factoring = (lTemp And cBit3) = cBit3
                J = 55
                FillKeyInfo.PDInvoiceTeleHansaEnabled = (lTemp And cBit4) = cBit4
                J = 56
                FillKeyInfo.WImportEnabled = (lTemp And cBit5) = cBit5

                J = 57
                FillKeyInfo.BookingImpExpEnabled = (lTemp And cBit6) = cBit6

                J = 58
                FillKeyInfo.TelemaEnabled = (lTemp And cBit8) = cBit8

                J = 59
                lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 28, 2))
                J = 60

                FillKeyInfo.MobileJavaEnabled = (lTemp And cBit1) = cBit1
                J = 61
                FillKeyInfo.KMA_PDA_Enabled = (lTemp And cBit2) = cBit2
                J = 62
                FillKeyInfo.ReceiptDFromConsignmentD = (lTemp And cBit3) = cBit3
                J = 63
                FillKeyInfo.AdminTables = (lTemp And cBit4) = cBit4
                J = 64
                FillKeyInfo.E_Bills = (lTemp And cBit5) = cBit5
                J = 65
                FillKeyInfo.FinanceCharge = (lTemp And cBit6) = cBit6
                J = 66
                FillKeyInfo.QlikView = (lTemp And cBit7) = cBit7
                J = 67
                FillKeyInfo.IsRented = (lTemp And cBit8) = cBit8

                J = 68

                ' Later fields are optional: Mid past the end of a shorter key returns an empty
                ' string. Without a payroll field, PayrollUsers becomes 9999 and SubscriptionDate
                ' becomes OLE Automation day 0, which is 30 December 1899.
                If Len(Mid(lData, 30, 4)) = 0 Then
                    J = 69
                    FillKeyInfo.PayrollUsers = 9999
                    J = 70

                    FillKeyInfo.SubscriptionDate = Date.FromOADate(0)
                    J = 71
                Else
                    J = 72
                    FillKeyInfo.PayrollUsers = Mid(lData, 30, 4)
                    J = 73
                    If Len(Mid(lData, 34, 4)) = 0 Then
                        J = 74
                        FillKeyInfo.SubscriptionDate = Date.FromOADate(0)
                        J = 75
                    Else
                        J = 76
                        FillKeyInfo.SubscriptionDate = Date.FromOADate(SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 34, 4)))
                        J = 77
                        ' Len is used as a condition, so any nonzero length reads the field.
                        If Len(Mid(lData, 38, 4)) Then
                            J = 78
                            FillKeyInfo.PersonnelUsers = Mid(lData, 38, 4)
                            J = 79
                            If Len(Mid(lData, 42, 4)) Then
                                J = 80
                                FillKeyInfo.QlikViewUsers = Mid(lData, 42, 4)
                                J = 81
                                ' Tests for the orders field at 48 before reading the flag byte at
                                ' 46, so both are read together or not at all.
                                If Len(Mid(lData, 48, 4)) Then
                                    J = 82
                                    lTemp = SAFCrypto.Hexadecimal.Hex2Num(Mid(lData, 46, 2))
                                    J = 83
                                    FillKeyInfo.Manufacturing = (lTemp And cBit1) = cBit1
                                    J = 84
                                    FillKeyInfo.ManufacturingOrders = CInt(Mid(lData, 48, 4)) * 1000
                                    J = 85
                                End If
                                J = 86
                            End If
                            J = 87
                        End If
                        J = 88
                    End If
                    J = 89
                End If
                J = 90
                FillKeyInfo.OtseKorrExpEnabled = FillKeyInfo.E_Bills
                J = 91
                J = 92
            End If
            J = 93
        Catch
            J = 94
            FillKeyInfo.Status = SAFLicStateEnum.sLicCorrupted
            J = 95
        End Try
        J = 96
    End Function

    ''' <summary>
    ''' The outer key is derived by encrypting the second string with the first cipher, so mCryp1
    ''' must exist first. Changing either string makes every key issued earlier fail the checksum or
    ''' decode wrongly.
    ''' </summary>
    Private Sub KeyInit()
        mCryp1 = New SAFCrypto.DES56("YOUR_LICENSE_KEY_1")
        mCryp2 = New SAFCrypto.DES56(mCryp1.Encrypt("YOUR_LICENSE_KEY_2"))
    End Sub
End Module
