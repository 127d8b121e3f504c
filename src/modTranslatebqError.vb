''' <summary>
''' Maps numeric status codes from the adapter, communication manager and file routines to text for
''' the status label.
''' </summary>
Module modTranslatebqError
    ''' <summary>
    ''' errorcode is matched by exact value only, with no ranges or bit masks, so a code with extra
    ''' bits set gets the default text.
    ''' </summary>
    Friend Function TranslateError(ByVal errorcode As Integer) As String
        ' Select Case takes the first matching arm and no value is listed twice, so arms can be
        ' added in any order. Reusing a value already present would leave the later arm
        ' unreachable.
        Select Case errorcode
            ' UpdateCommMessage clears the label for 0 instead of calling here, so this text only
            ' appears where a success code is translated directly.
            Case 0
                Return "Operation executed successfully."
            ' Codes 1 to 12 cover the link between host, adapter and device. Code 4 has no arm, so
            ' it falls through to the default text even though its neighbours are listed.
            Case 2
                Return "Not able to find a free communications adapter."
            Case 1
                Return "Lost communications with adapter."
            Case 3
                Return "Packet checksum mismatch."
            Case 5
                Return "Different number of bytes than requested returned from the device."
            Case 6
                Return "Unknown error communicating with device."
            ' Codes 260 and 772 sit among the single-digit codes in the list, but where they sit
            ' has no effect. Each is caught only by its own exact value, and no other arm lists
            ' either number.
            Case 260
                Return "Timeout or device is busy."
            Case 772
                Return "No acknowledge from device."
            Case 7
                Return "Invaild parameter passed to function."
            Case 8
                Return "EV2X00 Adapter USB Timeout."
            Case 9
                Return "Unable to assemble a valid packet to send to device."
            Case 10
                Return "Found a non-error packet when expecting an error packet."
            Case 11
                Return "Compare of data read from device is different than srec image."
            Case 12
                Return "bq80xrw library encountered an undocumented error."
            ' Codes 221 to 236 cover image and configuration files. 230 and 234 have no entry and
            ' get the default text.
            Case 221
                Return "Unable to open srec or senc file specified in function parameter."
            Case 222
                ' Inside a Visual Basic string literal, each doubled quote stands for one quote
                ' character. The returned text therefore shows the expected word wrapped in
                ' ordinary quote marks.
                Return "First 7 bytes of encr file does not begin with ""TIENCR"""
            Case 223
                Return "File may be corrupted of incomplete."
            Case 224
                Return "Checksum present in line of srec does not match data."
            Case 225
                Return "Size of srec image does not match defined device size."
            Case 226
                Return "Srec is for a different target than device connected to EV2X00."
            Case 227
                Return "bcfg file passed on command line not found."
            Case 228
                Return "File may be truncated on not in correct format."
            Case 229
                Return "bcfg file specified is in an unknown format."
            Case 231
                Return "Device version in pcfg file does not match device version read from connected device."
            Case 232
                Return "Device number specific in pcfg file does not match device number in Instruction Flash."
            Case 233
                ' Code 233 returns exactly the same text as 232. Once the message is on the label,
                ' only the numeric code tells these two apart.
                Return "Device number specific in pcfg file does not match device number in Instruction Flash."
            Case 235
                Return "Device version specified in bcfg file does not match version executing on device."
            Case 236
                Return "Device number specified in bcfg does not match device number in Instruction Flash."
            ' Code 34 and codes 51 to 54 come after the file codes in the list but are still
            ' matched by exact value. For example, 50 and 55 have no arm and get the default text.
            Case 34
                Return "User cancelled operation."
            Case 51
                Return "Data flash checksum calculated from srec does not match checksum returned from device after programming."
            Case 52
                Return "Instruction flash checksum calculated from srec does not match checksum returned from device after programming."
            Case 53
                Return "EV2X00 operation specified is not supported."
            Case 54
                Return "Attempt to program an unknown I2C device. bq8032 device is only supported."
            ' Codes 81 to 88 form an unbroken run, each with its own arm. They describe the
            ' adapter's query, response and table handling rather than the device itself.
            Case 81
                Return "EV2X00 Adapter tried to add a query and query table is full."
            Case 82
                Return "Query sent is not in the query table."
            Case 83
                Return "CRC8 Checksum of packet received does not match data in packet."
            Case 84
                Return "Too many responses from EV2X00."
            Case 85
                Return "Request to delete a query not found."
            Case 86
                Return "Query requested is not available."
            Case 87
                Return "Request to delete reponose does not exist."
            ' Code 88 repeats the text of 87 word for word. Someone reading only the label cannot
            ' tell which of the two was raised.
            Case 88
                Return "Request to delete reponose does not exist."
            ' Codes 92, 94, 95 and 97 to 103 are listed. Codes 93 and 96 are skipped, so a caller
            ' passing either one gets the default text.
            Case 92
                Return "Timeout sending packet from EV2X00 adapter to device."
            Case 94
                Return "Communication buss is busy."
            Case 95
                Return "Tranaction with matching ID failed because the block size was not expected."
            ' The 107-byte limit is only quoted in the message; nothing here checks a length.
            Case 97
                ' The message quotes a 107-byte payload limit. For example, a 108-byte payload
                ' would be described by this text, but the test itself must happen wherever the
                ' code is produced.
                Return "Length of the payload packet exceeds the maximum length of 107 bytes."
            Case 98
                Return "Host attempted to add a timeout but the timeout table is full."
            Case 99
                Return "Host attempted to delete a timeout entry but Packet ID was not available."
            Case 100
                Return "Unknown error."
            Case 101
                Return "Buffer with size passed as parameter is smaller than data to return."
            Case 102
                ' The quoted size 0x2000 is 8192 bytes. It appears only in the message; nothing in
                ' this function compares any buffer against it.
                Return "Internal buffer size is 0x2000 bytes in length. Passed buffer exceeds this length."
            Case 103
                Return "Unhandled exception in API."
            ' Codes 104 to 109 have no arm. Anything in that gap, like every other unlisted value,
            ' falls to the default text.
            Case 110
                Return "An unknown error has occured."
            Case 111
                Return "Request for more memory failed."
            ' Codes 800 to 802 are the last ones below the communication manager's 1200 series.
            ' They report a failed earlier call, a NULL parameter and a driver that could not be
            ' opened.
            Case 800
                Return "Function previously call exited with and error code."
            Case 801
                Return "Parameter passed to fuction is NULL."
            Case 802
                Return "Failed to open requested EV2300 or EV2400 driver."
            ' From here the 1200 series is not in numeric order, so find a code by its value
            ' rather than by its position.
            Case 1200
                Return "FIFO Buffer is full."
            Case 1201
                Return "FIFO Buffer is empty."
            Case 1209
                Return "Pipe already exists."
            Case 1210
                Return "No free adapters are availble for use on this system."
            ' 1207 and 1212 to 1218 have no entry and get the default text.
            Case 1202
                Return "Unable to open a handle to the mailslot."
            Case 1203
                Return "Unable to create mail slot file."
            Case 1211
                Return "Unable to create a new instance of pipe."
            Case 1219
                Return "Read from named pipe failed."
            Case 1204
                Return "Write file to mail slot failed."
            Case 1205
                Return "Read from mail slot failed."
            Case 1206
                ' Code 1206 sits between the mailslot codes 1204 and 1205 and code 1208. Code 1207
                ' is unlisted, so the arms around it do not catch it.
                Return "An instance of Tools SDK communication manager is already executing."
            Case 1220
                Return "Write to named pipe failed."
            Case 1221
                Return "Call to get a system temporary file name returned NULL."
            Case 1208
                Return "Request exceeds maximum number of channels"
            ' Codes 1230 to 1242 form an unbroken run about channels, processes and priority
            ' sequences. Codes 1222 to 1229 and 1243 to 1249 have no arm and get the default text.
            Case 1230
                Return "Packet command unknown."
            Case 1231
                Return "Packet is NULL."
            Case 1232
                Return "Failed to create process."
            Case 1233
                Return "Command channel not found."
            Case 1234
                Return "Adapter device name not found or is in use."
            Case 1235
                Return "Command channel name is invalid."
            Case 1236
                Return "Data channel name is invalid."
            Case 1237
                Return "Priority channel name is invalid."
            Case 1238
                Return "All CM processes are executing. No channels are free."
            Case 1239
                Return "Priority sequence already in progress."
            Case 1240
                Return "Failed to start priority sequence."
            Case 1241
                Return "Failed to stop priority sequence."
            Case 1242
                Return "CM does not have a handle to an adapter."
            Case 1250
                ' Codes 1250 to 1254 are the last communication manager entries. Their sizes and
                ' limits are stated only in the message text.
                Return "Number of bytes to write is less than one."
            Case 1251
                ' The 32-byte figure appears only in this text. The function never sees a buffer,
                ' so it cannot check that size itself.
                Return "Buffer size is less than 32 bytes."
            Case 1252
                Return "Incorrect packet size."
            Case 1253
                ' The 30-second wait is described here but never timed here. Changing the wording
                ' has no effect on how long any client actually waits for the pipe.
                Return "Client waited more than 30 seconds for pipe."
            Case 1254
                Return "Client could not set pipe to stream mode."
            ' This repeats the text of code 100, so only the number tells the two apart.
            Case 1401
                Return "Unknown error."
            Case 1402
                Return "File is corrupt."
            Case 1403
                Return "Specified parameter is invalid."
            ' Code 1404 and code 1413 give almost the same wording about a missing file. Both must
            ' stay distinct arms because they are separate numeric codes.
            Case 1404
                Return "Specified file not found."
            Case 1405
                Return "Not enough memory to perform operation."
            Case 1406
                Return "End of file found before expected."
            ' 1407 is not listed, so it gets the default text.
            Case 1408
                Return "Version of file not found."
            Case 1409
                Return "Unknown file version found."
            Case 1410
                Return "Write to file operation failed."
            Case 1411
                Return "Operation not supported."
            Case 1412
                Return "Access to encrypted file denied."
            Case 1413
                Return "File specified not found."
            Case 1414
                Return "Buffer too small to complete operation."
            Case 1415
                Return "Specific text not found."
            Case 1416
                Return "Specific request not found."
            Case 1417
                Return "Error occurred parsing XML document."
            Case 1418
                Return "Invalid character found during operation."
            Case 1419
                Return "Specified format is not valid."
            Case 1420
                Return "Specified item not found."
            Case 1421
                ' Code 1421 and code 1423 return the same words and differ only by the trailing
                ' period. A caller comparing message strings would see them as different; a reader
                ' of the label would not.
                Return "File access denied."
            Case 1422
                Return "Requested data not found."
            Case 1423
                Return "File access denied"
            ' Codes 2200 to 2203 are the highest values listed anywhere. Any code above 2203
            ' reaches the default text, whatever its size.
            Case 2200
                Return "Direction sent to CRC function is out of range."
            Case 2201
                Return "CRC read from device does not match calculated CRC."
            Case 2202
                Return "CRC within block does not match calculated CRC."
            Case 2203
                ' The message says only that the byte count is out of range. The actual count and
                ' the allowed range are not passed in, so the text cannot include them.
                Return "Number of bytes for operation is out of range."
            ' Any unlisted value, negative ones included, gets this fixed text, so the function
            ' always returns a non-empty string.
            Case Else
                Return "This error code was not translated."
        End Select
    End Function
End Module
