Option Explicit On

Module DatabaseComm

    'Maximum length of the units strings
    Const MAX_UNITS_STRING As Integer = 10

    'Maximum length of the security code string
    Const MAX_SECURITY_CODE As Integer = 8

    'Declare local database arrays that will always hold the complete database information

    'Complete tachometer database
    Public bytBinaryDatabase(255) As Byte
    Public bytBinaryDatabaseSize As Byte

    'Complete verify mode info
    Public bytBinaryVerifyModeInfo(255) As Byte
    Public bytBinaryVerifyModeSize As Byte

    'Complete diagnostics mode info
    Public bytBinaryDiagnosticsModeInfo(255) As Byte
    Public bytBinaryDiagnosticsModeSize As Byte

    'Complete analog output cal info
    Public bytBinaryAnalogOutputCalInfo(255) As Byte
    Public bytBinaryAnalogOutputCalSize As Byte

    '***********************************************************************************************************
    '
    ' Name: CreateBinaryDatabase
    '
    ' Purpose: To create the setup database that is sent to the tachometer for initial setup and stored to disk
    '          in the same exact format. This is file as a binary database of constants. This allows the filenames
    '          to remain constant over different hardware and software versions. Any commands added or changed,
    '          need to be added to the Format file "Tach_Database_File_Format.xlsm" and also the ParseBinaryDatabase
    '          and CreateBinaryDatabase routines need to be modified. Storing all the database constants in a binary
    '          file is much more efficient than storing the data in ASCII text formated files. The sizes were as
    '          large as 4kbytes and were extended again with the addition of each new menu item.
    '
    ' Notes: A Binary Database Size of zero is sent to the tachometer when writing the database parameters.
    '
    '***********************************************************************************************************
    Public Sub CreateBinaryDatabase()

        Dim stAscii As System.Text.Encoding
        Dim bCnvtr As New BinaryConvertor
        Dim intCnt As Integer
        Dim intI As Integer

        stAscii = System.Text.Encoding.ASCII

        ' intCnt is the write offset and ends as the block length. If each float takes 4 bytes,
        ' the block is 181 bytes, which fits the 256-byte buffer and a Byte size.
        ' ParseBinaryDatabase must read every field back in exactly this order and width.
        intCnt = 0

        ' If any step throws, the Catch only reports it. bytBinaryDatabaseSize then keeps its
        ' previous value, while the array may already be partly filled.
        Try
            'Clear the Local Database
            ReDim bytBinaryDatabase(255)

            ' Zero bytes matter here: unused bytes of each fixed-width string field stay 0 and act
            ' as its terminator when parsed.
            For intI = 0 To 254
                bytBinaryDatabase(intI) = 0
            Next

            '*********************************************************************************
            'Tachometer config
            '*********************************************************************************
            bytBinaryDatabase(intCnt) = FormMain.m_bytMeterMode
            intCnt += 1

            ' The model is stored in one byte, so its value must lie in 0 to 255. CByte throws
            ' OverflowException otherwise.
            bytBinaryDatabase(intCnt) = CByte(FormMain.m_enmTachModel)
            intCnt += 1

            '*********************************************************************************
            '*********************************************************************************
            'Digital Input Setup
            '*********************************************************************************
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytDirection
            intCnt += 1
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytEquation
            intCnt += 1
            ' A Nothing string is replaced in FormMain itself, so the field becomes String.Empty
            ' there too. GetBytes needs a non-null string.
            If IsNothing(FormMain.stDigitalInputSetup.strEquationUnits) Then
                FormMain.stDigitalInputSetup.strEquationUnits = String.Empty
            End If
            ' Encoding.ASCII writes one byte per character and writes any non-ASCII character as
            ' '?'. The string must be at most 10 characters so that the 11th byte of the field
            ' stays 0 as its terminator.
            stAscii.GetBytes(FormMain.stDigitalInputSetup.strEquationUnits, 0, FormMain.stDigitalInputSetup.strEquationUnits.Length, bytBinaryDatabase, intCnt)
            ' The field is always 11 bytes whatever the string length, which keeps every later
            ' offset fixed.
            intCnt += MAX_UNITS_STRING + 1                                                     '11
            ' No increment follows FloatToBytes: the layout relies on it moving intCnt past the
            ' bytes it writes. BytesToFloat must move intIndex by the same amount.
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngLogicLowLevel, bytBinaryDatabase, intCnt)
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngLogicHighLevel, bytBinaryDatabase, intCnt)
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytAveraging
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngAveragingPeriod, bytBinaryDatabase, intCnt)
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytInputAType
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngAMinFrequency, bytBinaryDatabase, intCnt)
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngANormalization, bytBinaryDatabase, intCnt)
            If IsNothing(FormMain.stDigitalInputSetup.strAUnits) Then
                FormMain.stDigitalInputSetup.strAUnits = String.Empty
            End If
            stAscii.GetBytes(FormMain.stDigitalInputSetup.strAUnits, 0, FormMain.stDigitalInputSetup.strAUnits.Length, bytBinaryDatabase, intCnt)
            intCnt += MAX_UNITS_STRING + 1                                                     '11
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytInputBType
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngBMinFrequency, bytBinaryDatabase, intCnt)
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngBNormalization, bytBinaryDatabase, intCnt)
            If IsNothing(FormMain.stDigitalInputSetup.strBUnits) Then
                FormMain.stDigitalInputSetup.strBUnits = String.Empty
            End If
            stAscii.GetBytes(FormMain.stDigitalInputSetup.strBUnits, 0, FormMain.stDigitalInputSetup.strBUnits.Length, bytBinaryDatabase, intCnt)
            intCnt += MAX_UNITS_STRING + 1                                                     '11
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytCounterAType
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngCounterAPreset, bytBinaryDatabase, intCnt)
            bytBinaryDatabase(intCnt) = FormMain.stDigitalInputSetup.bytCounterBType
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stDigitalInputSetup.sngCounterBPreset, bytBinaryDatabase, intCnt)
            ' Exactly four output records follow, each in the same field order.
            ' ParseBinaryDatabase reads the same four. With 4-byte floats each record is 19 bytes,
            ' 76 for all four.
            For intI = 0 To FormMain.MAX_DIGITAL_OUTPUTS - 1
                bytBinaryDatabase(intCnt) = FormMain.stDigitalOutputSetup(intI).bytSource
                intCnt += 1
                bytBinaryDatabase(intCnt) = FormMain.stDigitalOutputSetup(intI).bytLatchMode
                intCnt += 1
                bCnvtr.FloatToBytes(FormMain.stDigitalOutputSetup(intI).sngTurnOnDelayTime, bytBinaryDatabase, intCnt)
                bCnvtr.FloatToBytes(FormMain.stDigitalOutputSetup(intI).sngTurnOffDelayTime, bytBinaryDatabase, intCnt)
                bytBinaryDatabase(intCnt) = FormMain.stDigitalOutputSetup(intI).bytOutputSwitching
                intCnt += 1
                bCnvtr.FloatToBytes(FormMain.stDigitalOutputSetup(intI).sngOutputSetpoint1, bytBinaryDatabase, intCnt)
                bCnvtr.FloatToBytes(FormMain.stDigitalOutputSetup(intI).sngOutputSetpoint2, bytBinaryDatabase, intCnt)
            Next
            '*********************************************************************************
            '*********************************************************************************
            'Analog Output setup
            '*********************************************************************************
            bytBinaryDatabase(intCnt) = FormMain.stAnalogOutputSetup.bytSource
            intCnt += 1
            bytBinaryDatabase(intCnt) = FormMain.stAnalogOutputSetup.bytRange
            intCnt += 1
            bCnvtr.FloatToBytes(FormMain.stAnalogOutputSetup.sngMinValue, bytBinaryDatabase, intCnt)
            bCnvtr.FloatToBytes(FormMain.stAnalogOutputSetup.sngMaxValue, bytBinaryDatabase, intCnt)
            '*********************************************************************************
            '*********************************************************************************
            'System Security Code
            '*********************************************************************************
            stAscii.GetBytes(FormMain.m_strSystemSecurityCode, 0, FormMain.m_strSystemSecurityCode.Length, bytBinaryDatabase, intCnt)
            intCnt += MAX_SECURITY_CODE + 1                                                    '9
            '*********************************************************************************
            '*********************************************************************************
            'Verify Setup
            '*********************************************************************************
            bCnvtr.FloatToBytes(FormMain.stVerifySetup.sngInputAValue, bytBinaryDatabase, intCnt)
            bCnvtr.FloatToBytes(FormMain.stVerifySetup.sngInputBValue, bytBinaryDatabase, intCnt)
            '**********************************************************************************

            bytBinaryDatabaseSize = intCnt

            'Catch any exceptions
        Catch excError As Exception

            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Create Binary Database")

        End Try

    End Sub 'CreateBinaryDatabase

    '***********************************************************************************************************
    '
    ' Name: ParseBinaryDatabase
    '
    ' Purpose: To parse the received database. If the setup is received from the tachometer, it is already in 
    '          binary format. 
    '
    ' Inputs: ByRef bytBinaryDatabase() As Byte, ByVal intStartingIndex As Integer
    '
    '***********************************************************************************************************
    Public Sub ParseBinaryDatabase(ByRef bytBinaryDatabase() As Byte, ByVal intStartingIndex As Integer)
        ' Inside this routine bytBinaryDatabase is the parameter, which hides the module array of
        ' the same name.
        Dim stAscii As System.Text.Encoding
        Dim blnStringEndFound As Boolean
        Dim bytUnitsString() As Byte
        Dim bytUnit As Byte
        Dim bCnvtr As New BinaryConvertor
        Dim intIndex As Integer
        Dim intUnitsStringCount As Integer
        Dim intCnt As Integer

        stAscii = System.Text.Encoding.ASCII
        ' Every field is read relative to intStartingIndex, so the block may sit at any offset in
        ' a larger buffer. If the buffer ends early, a read throws and the Catch reports it.
        ' FormMain then keeps the fields already read, mixed with older values.
        intIndex = intStartingIndex                             'Starting index in the database
        ' This is an 11-byte scratch buffer, wide enough for a units field (11) and the security
        ' code field (9). It is reused, and only the first intUnitsStringCount bytes are decoded
        ' each time.
        ReDim bytUnitsString(MAX_UNITS_STRING)

        'Catch any exceptions
        Try

            '********************************************************************************
            'Configuration
            '********************************************************************************
            FormMain.m_bytMeterMode = bytBinaryDatabase(intIndex)
            intIndex += 1

            ' The byte is converted to the model enum without any range check.
            FormMain.m_enmTachModel = bytBinaryDatabase(intIndex)
            intIndex += 1
            '********************************************************************************

            '********************************************************************************
            'Digital input setup
            '********************************************************************************
            FormMain.stDigitalInputSetup.bytDirection = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.bytEquation = bytBinaryDatabase(intIndex)
            intIndex += 1
            'Find the length and equation string
            intUnitsStringCount = 0                    'Reset string count
            blnStringEndFound = False
            ' The loop always steps over all 11 bytes of the field, so later fields stay aligned
            ' even for a short string. Characters after the first 0 are ignored, and a field with
            ' no 0 gives an 11-character string. Example: bytes r, p, m, 0, ... give "rpm" with a
            ' count of 3, and intIndex still advances 11.
            For intCnt = 0 To MAX_UNITS_STRING
                bytUnit = bytBinaryDatabase(intIndex)
                If Not blnStringEndFound And bytUnit <> 0 Then      'A character that is not a termination (0)
                    bytUnitsString(intCnt) = bytUnit
                    intUnitsStringCount += 1
                Else
                    blnStringEndFound = True
                End If
                intIndex += 1
            Next
            If intUnitsStringCount = 0 Then      'Empty string
                FormMain.stDigitalInputSetup.strEquationUnits = String.Empty
            Else
                'ASCII conversion
                FormMain.stDigitalInputSetup.strEquationUnits = stAscii.GetString(bytUnitsString, 0, intUnitsStringCount)
            End If
            ' Floats are read in the same order CreateBinaryDatabase wrote them.
            FormMain.stDigitalInputSetup.sngLogicLowLevel = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngLogicHighLevel = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.bytAveraging = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngAveragingPeriod = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.bytInputAType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngAMinFrequency = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngANormalization = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            'Find the length and units string
            intUnitsStringCount = 0                    'Reset string count
            blnStringEndFound = False
            ' This is the same 11-byte field scan as for the equation units.
            For intCnt = 0 To MAX_UNITS_STRING
                bytUnit = bytBinaryDatabase(intIndex)
                If Not blnStringEndFound And bytUnit <> 0 Then      'A character that is not a termination (0)
                    bytUnitsString(intCnt) = bytUnit
                    intUnitsStringCount += 1
                Else
                    blnStringEndFound = True
                End If
                intIndex += 1
            Next
            If intUnitsStringCount = 0 Then      'Empty string
                FormMain.stDigitalInputSetup.strAUnits = String.Empty
            Else
                'ASCII conversion
                FormMain.stDigitalInputSetup.strAUnits = stAscii.GetString(bytUnitsString, 0, intUnitsStringCount)
            End If
            FormMain.stDigitalInputSetup.bytInputBType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngBMinFrequency = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngBNormalization = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            'Find the length and units string
            intUnitsStringCount = 0                    'Reset string count
            blnStringEndFound = False
            ' This is the same 11-byte field scan as for the equation units.
            For intCnt = 0 To MAX_UNITS_STRING
                bytUnit = bytBinaryDatabase(intIndex)
                If Not blnStringEndFound And bytUnit <> 0 Then      'A character that is not a termination (0)
                    bytUnitsString(intCnt) = bytUnit
                    intUnitsStringCount += 1
                Else
                    blnStringEndFound = True
                End If
                intIndex += 1
            Next
            If intUnitsStringCount = 0 Then      'Empty string
                FormMain.stDigitalInputSetup.strBUnits = String.Empty
            Else
                'ASCII conversion
                FormMain.stDigitalInputSetup.strBUnits = stAscii.GetString(bytUnitsString, 0, intUnitsStringCount)
            End If
            FormMain.stDigitalInputSetup.bytCounterAType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngCounterAPreset = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.bytCounterBType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngCounterBPreset = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            ' intCnt is only the record number here; intIndex tracks the position in the buffer.
            For intCnt = 0 To FormMain.MAX_DIGITAL_OUTPUTS - 1
                FormMain.stDigitalOutputSetup(intCnt).bytSource = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(intCnt).bytLatchMode = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(intCnt).sngTurnOnDelayTime = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(intCnt).sngTurnOffDelayTime = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(intCnt).bytOutputSwitching = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(intCnt).sngOutputSetpoint1 = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(intCnt).sngOutputSetpoint2 = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            Next
            '********************************************************************************

            '********************************************************************************
            'Analog output setup
            '********************************************************************************
            FormMain.stAnalogOutputSetup.bytSource = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stAnalogOutputSetup.bytRange = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stAnalogOutputSetup.sngMinValue = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stAnalogOutputSetup.sngMaxValue = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            '********************************************************************************

            '********************************************************************************
            'System Security Code
            '********************************************************************************
            'Find the length and units string
            intUnitsStringCount = 0                    'Reset string count
            blnStringEndFound = False
            ' Indices 0 to 8 give 9 bytes: the security code field is MAX_SECURITY_CODE + 1 wide,
            ' narrower than the units fields.
            For intCnt = 0 To MAX_SECURITY_CODE
                bytUnit = bytBinaryDatabase(intIndex)
                If Not blnStringEndFound And bytUnit <> 0 Then      'A character that is not a termination (0)
                    bytUnitsString(intCnt) = bytUnit
                    intUnitsStringCount += 1
                Else
                    blnStringEndFound = True
                End If
                intIndex += 1
            Next
            If intUnitsStringCount = 0 Then      'Empty string
                FormMain.m_strSystemSecurityCode = String.Empty
            Else
                'ASCII conversion
                FormMain.m_strSystemSecurityCode = stAscii.GetString(bytUnitsString, 0, intUnitsStringCount)
            End If
            '********************************************************************************

            '********************************************************************************
            'Verify Setup
            '********************************************************************************
            FormMain.stVerifySetup.sngInputAValue = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stVerifySetup.sngInputBValue = bCnvtr.BytesToFloat(bytBinaryDatabase, intIndex)
            '********************************************************************************

        Catch excError As Exception
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Parse Binary Database")
        End Try

    End Sub 'ParseBinaryDatabase

    '***********************************************************************************************************
    '
    ' Name: CreateBinaryVerifyModeInfo
    '
    ' Purpose: To create the verify mode info that is sent to the tachometer.
    '
    ' Notes: A Binary Verify Mode Info Size of zero is sent to the tachometer when writing the database parameters.
    '
    '***********************************************************************************************************
    Public Sub CreateBinaryVerifyModeInfo()

        Dim bCnvtr As New BinaryConvertor
        Dim intCnt As Integer
        Dim intI As Integer

        ' With 4-byte floats this block is 8 bytes, the same two values that end the setup
        ' database.
        intCnt = 0

        Try

            'Clear the local Database
            For intI = 0 To 254
                ' The buffer is zeroed but not reallocated; the floats below overwrite its first
                ' bytes.
                bytBinaryVerifyModeInfo(intI) = 0
            Next

            '********************************************************************************
            'Verify Mode Info
            '********************************************************************************
            bCnvtr.FloatToBytes(FormMain.stVerifySetup.sngInputAValue, bytBinaryVerifyModeInfo, intCnt)
            bCnvtr.FloatToBytes(FormMain.stVerifySetup.sngInputBValue, bytBinaryVerifyModeInfo, intCnt)
            '*******************************************************************************

            bytBinaryVerifyModeSize = intCnt

        Catch excError As Exception
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Create Binary Verify Mode Info")

        End Try

    End Sub '*** CreateBinaryVerifyModeInfo

    '***********************************************************************************************************
    '
    ' Name: GetDiagnosticsModeInfo
    '
    ' Purpose: To create the Diagnostics mode info that is sent to the tachometer.
    '
    '***********************************************************************************************************
    Public Function GetDiagnosticsModeInfo() As Byte
        ' Each switch sets one bit: Dig 1 = 1, Dig 2 = 2, Relay 1 = 4, Relay 2 = 8. Example: Dig 1
        ' and Relay 2 on gives 1 Or 8 = 9.
        Dim bytInfo As Byte = 0

        Try

            '********************************************************************************
            'Diagnostics Mode Info
            '********************************************************************************
            If FormMain.m_frmMain.SwitchLedDig1.Value.AsBoolean Then
                bytInfo = bytInfo Or DIG1_STATUS
            End If
            If FormMain.m_frmMain.SwitchLedDig2.Value.AsBoolean Then
                bytInfo = bytInfo Or DIG2_STATUS
            End If
            If FormMain.m_frmMain.SwitchLedRelay1.Value.AsBoolean Then
                bytInfo = bytInfo Or RELAY1_STATUS
            End If
            If FormMain.m_frmMain.SwitchLedRelay2.Value.AsBoolean Then
                bytInfo = bytInfo Or RELAY2_STATUS
            End If
            '********************************************************************************


            Return bytInfo

        Catch excError As Exception
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Get Diagnostics Mode Info")
            ' A failure also returns 0, which reads the same as all four switches off.
            Return 0
        End Try

    End Function '*** GetDiagnosticsModeInfo

    '***********************************************************************************************************
    '
    ' Name: CreateBinaryAnalogOutputCalInfo
    '
    ' Purpose: To create the analog output cal info that is sent to the tachometer.
    '
    '***********************************************************************************************************
    Public Sub CreateBinaryAnalogOutputCalInfo()

        Dim bCnvtr As New BinaryConvertor
        Dim intCnt As Integer
        Dim intI As Integer

        ' Five floats follow in a fixed order. With 4-byte floats the block is 20 bytes.
        intCnt = 0

        Try

            'Clear the local Database
            For intI = 0 To 254
                bytBinaryAnalogOutputCalInfo(intI) = 0
            Next

            '********************************************************************************
            'Analog Output Cal Info
            '********************************************************************************
            bCnvtr.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalPosSlope, bytBinaryAnalogOutputCalInfo, intCnt)
            bCnvtr.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalPosOffset, bytBinaryAnalogOutputCalInfo, intCnt)
            bCnvtr.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalNegSlope, bytBinaryAnalogOutputCalInfo, intCnt)
            bCnvtr.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalNegOffset, bytBinaryAnalogOutputCalInfo, intCnt)
            bCnvtr.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalBreakpoint, bytBinaryAnalogOutputCalInfo, intCnt)
            '********************************************************************************

            bytBinaryAnalogOutputCalSize = intCnt

        Catch excError As Exception
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "Create Binary Analog Output Cal Info")

        End Try

    End Sub '*** CreateBinaryAnalogOutputCalInfo

    '***********************************************************************************************************
    '
    ' Name: WriteDatabase
    '
    ' Purpose: To write the database to a file
    '
    ' Returns: False: if the database can not be written
    '          True: if the database is written
    '
    '***********************************************************************************************************
    Public Function WriteDatabase(ByRef strFileName As String, ByRef bytDatabase() As Byte, ByVal bytDatabaseSize As Byte) As Boolean

        Dim fsDatabase As System.IO.FileStream
        Dim bwDatabase As System.IO.BinaryWriter

        Try

            ' FileMode.Create replaces any existing file of that name.
            fsDatabase = New System.IO.FileStream(strFileName, System.IO.FileMode.Create)
            Using fsDatabase
                bwDatabase = New System.IO.BinaryWriter(fsDatabase)
                ' The file layout is one size byte followed by the whole array. For bytBinaryDatabase
                ' that is all 256 bytes, so the file holds padding past the declared size.
                bwDatabase.Write(bytDatabaseSize)
                bwDatabase.Write(bytDatabase)
                bwDatabase.Flush()
                bwDatabase.Close()
            End Using
            Return True

        Catch excError As Exception
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                "Error Writing Database")
                Return False
        End Try

    End Function ' *** WriteDatabase

    '***********************************************************************************************************
    '
    ' Name: ReadDatabase
    '
    ' Purpose: To read the database from a file
    '
    ' Returns: False: if file can not be opened
    '          True: if the database is created
    '
    '***********************************************************************************************************
    Public Function ReadDatabase(ByRef strFileName As String, ByRef bytDatabase() As Byte) As Boolean

        Dim fsDatabase As System.IO.FileStream
        Dim brDatabase As System.IO.BinaryReader

        Try
            ' A missing file is reported and returns False without throwing.
            If Not System.IO.File.Exists(strFileName) Then
                MsgBox("Error opening database", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                    "Read Database")
                Return False
            End If

            fsDatabase = New System.IO.FileStream(strFileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
            brDatabase = New System.IO.BinaryReader(fsDatabase)
            ' The size byte goes to bytBinaryDatabaseSize whichever array is being read.
            bytBinaryDatabaseSize = brDatabase.ReadByte()
            ' Only the declared number of bytes is read, so padding written by WriteDatabase is
            ' skipped. ReadBytes returns fewer bytes if the file is short. The caller's array is
            ' replaced by this new one, sized to what was read rather than to 256.
            bytDatabase = brDatabase.ReadBytes(bytBinaryDatabaseSize)
            brDatabase.Close()
            Return True

        Catch excError As Exception
            If fsDatabase IsNot Nothing Then fsDatabase.Close()
            'Display error message to the user
            MsgBox(excError.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, _
                "Error Reading Database")
        End Try

        ' This line is reached only after an exception.
        Return False

    End Function  ' *** ReadDatabase


End Module
