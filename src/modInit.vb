''' <summary>
''' Fills the program's shared register tables with their starting descriptions: twelve read-write
''' entries, twenty read-only measurement entries and eleven EEPROM entries, after sizing the
''' buffers held in commAdp. Read-write and EEPROM entries each get a name, an address, a starting
''' value, a label and tool tip per bit, display flags and a fresh lblControls array. Read-only
''' entries get only a name, an address, a unit and a type letter. Everything runs inside
''' InitVariables, whose last step parses the target address from MainForm's text box, so that text
''' box must already hold hex digits when it is called.
''' </summary>
Module modInit
#Region "Default Settings"
    'Each byte represents a EEPROM register in memory
    'The actual register values are pulled out of this byte and are 
    '   displayed in one of the EEPROM register contorls
    Friend Sub InitVariables()
        ' The commAdp buffers are sized first. Each ReDim builds a new array with 513 elements,
        ' bounds 0 to 512 inclusive, and throws away what the field held before. Calling
        ' InitVariables a second time therefore empties all four arrays.
        With commAdp
            ReDim .cmdPipe(0 To 512)
            ReDim .dataPipeName(0 To 512)
            ReDim .priorityPipeName(0 To 512)
            ReDim .evName(0 To 512)
            ' Only the first slot of dataPipeName is set explicitly. Its other 512 slots, and
            ' every slot of cmdPipe, priorityPipeName and evName, keep the default value of their
            ' element type.
            .dataPipeName(0) = 0
        End With

#Region "Read Write Registers"
        '*****************************************************************************
        '                   System Status 
        '*****************************************************************************
        With rwRegisters(0)
            ' Each read-write entry keeps regAddress equal to its array index, 0 through 11, and
            ' addressToolTip repeats that address as hex text. Index 10 is address 10, shown as
            ' 0xA. An entry added or moved needs the index, the address and the tool tip kept in
            ' step.
            .regName = "System Status"
            .addressToolTip = "Address 0x0"
            ' displayActive is set True on every entry in all three tables, so nothing starts
            ' hidden by this flag.
            .displayActive = True
            .regAddress = 0
            ' regValue is the value an entry holds before any register is read. It is zero for
            ' entries 0 to 6 and nonzero only for Protection 2, Protection 3, OV_TRIP, UV_TRIP and
            ' CC_CFG.
            .regValue = 0
            ' instancesOfregister is reset to zero on every read-write and EEPROM entry. Read-only
            ' entries never set it here.
            .instancesOfregister = 0
            ' Each bitN and bitNTT pair gives the short label and tool tip for bit N, where bit0
            ' is the least significant bit. Reserved bits still get the name RSVD and an empty
            ' tool tip. Bits that do not exist in a register get the marker DONOTDISPLAY instead.
            .bit0 = "OCD"
            .bit0TT = "Over current in discharge fault event indicator"
            .bit1 = "SCD"
            .bit1TT = "Short circuit in discharge fault event indicator"
            .bit2 = "OV"
            .bit2TT = "No OV fault detected"
            .bit3 = "UV"
            .bit3TT = "No UV fault detected"
            .bit4 = "OVRDALRT"
            .bit4TT = "External pull-up on the ALERT pin indicator"
            .bit5 = "DEV_XDRY"
            .bit5TT = "Internal chip fault indicator"
            .bit6 = "RSVD"
            .bit6TT = ""
            .bit7 = "CCRDY"
            .bit7TT = "Coulomb counter reading available"
            ' dispBit0 and dispBit7 are flags for the lowest and highest bit. Across all
            ' read-write and EEPROM entries, dispBit7 is False exactly where bit7 holds
            ' DONOTDISPLAY, and dispBit0 is True everywhere except CC_CFG. New entries should keep
            ' the same pairing.
            .dispBit0 = True
            .dispBit7 = True
            ' Every read-write entry gets 25 lblControls slots, bounds 0 to 24, while every EEPROM
            ' entry gets 8. ReDim leaves each slot at its element type's default until other code
            ' stores something in it.
            ReDim .lblControls(0 To 24)
        End With


        '*****************************************************************************
        '                   Cell Balance 1
        '*****************************************************************************
        With rwRegisters(1)
            ' Cell Balance 1 uses bits 0 to 4 for cells 1 to 5, one bit per cell, with bit N
            ' covering cell N+1.
            .regName = "Cell Balance 1"
            .addressToolTip = "Address 0x1"
            .displayActive = True
            .regAddress = 1
            .instancesOfregister = 0
            .regValue = 0
            .bit0 = "CB1"
            .bit0TT = "Cell 1 Balancing. Enabled = 1"
            .bit1 = "CB2"
            .bit1TT = "Cell 2 Balancing. Enabled = 1"
            .bit2 = "CB3"
            .bit2TT = "Cell 3 Balancing. Enabled = 1"
            .bit3 = "CB4"
            .bit3TT = "Cell 4 Balancing. Enabled = 1"
            .bit4 = "CB5"
            .bit4TT = "Cell 5 Balancing. Enabled = 1"
            ' Bits 5 to 7 have no cell behind them, so they carry the DONOTDISPLAY marker, and
            ' dispBit7 below is cleared to match.
            .bit5 = "DONOTDISPLAY"
            .bit5TT = ""
            .bit6 = "DONOTDISPLAY"
            .bit6TT = ""
            .bit7 = "DONOTDISPLAY"
            .bit7TT = ""
            .dispBit0 = True
            .dispBit7 = False
            ' leftBitLabel is set only on entries whose top bits are marked DONOTDISPLAY. It names
            ' the highest bit that has a real name, here bit 4, which holds CB5.
            .leftBitLabel = "Bit4"
            ReDim .lblControls(0 To 24)
        End With

        '*****************************************************************************
        '                   Cell Balance 2
        '*****************************************************************************
        With rwRegisters(2)
            ' Cell Balance 2 and 3 repeat the layout of Cell Balance 1 at the next two addresses,
            ' moving the cell numbers along by five. Address 2 covers cells 6 to 10 and address 3
            ' covers cells 11 to 15, always in bits 0 to 4. Cell number = 5 × (address − 1) + bit
            ' + 1, so address 3, bit 2 is cell 13.
            .regName = "Cell Balance 2"
            .addressToolTip = "Address 0x2"
            .displayActive = True
            .regAddress = 2
            .instancesOfregister = 0
            .regValue = 0
            .bit0 = "CB6"
            .bit0TT = "Cell 6 Balancing. Enabled = 1"
            .bit1 = "CB7"
            .bit1TT = "Cell 7 Balancing. Enabled = 1"
            .bit2 = "CB8"
            .bit2TT = "Cell 8 Balancing. Enabled = 1"
            .bit3 = "CB9"
            .bit3TT = "Cell 9 Balancing. Enabled = 1"
            .bit4 = "CB10"
            .bit4TT = "Cell 10 Balancing. Enabled = 1"
            .bit5 = "DONOTDISPLAY"
            .bit6 = "DONOTDISPLAY"
            .bit7 = "DONOTDISPLAY"
            .dispBit0 = True
            .dispBit7 = False
            .leftBitLabel = "Bit4"
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   Cell Balance 3
        '*****************************************************************************
        With rwRegisters(3)
            .regName = "Cell Balance 3"
            .addressToolTip = "Address 0x3"
            .displayActive = True
            .regAddress = 3
            .instancesOfregister = 0
            .regValue = 0
            .bit0 = "CB11"
            .bit0TT = "Cell 11 Balancing. Enabled = 1"
            .bit1 = "CB12"
            .bit1TT = "Cell 12 Balancing. Enabled = 1"
            .bit2 = "CB13"
            .bit2TT = "Cell 13 Balancing. Enabled = 1"
            .bit3 = "CB14"
            .bit3TT = "Cell 14 Balancing. Enabled = 1"
            .bit4 = "CB15"
            .bit4TT = "Cell 15 Balancing. Enabled = 1"
            .bit5 = "DONOTDISPLAY"
            .bit6 = "DONOTDISPLAY"
            .bit7 = "DONOTDISPLAY"
            .dispBit0 = True
            .dispBit7 = False
            .leftBitLabel = "Bit4"
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   System Control1
        '*****************************************************************************
        With rwRegisters(4)
            ' SHUT_A and SHUT_B share the same tool tip text, so the two bits are told apart only
            ' by their short names.
            .regName = "System Control1"
            .addressToolTip = "Address 0x4"
            .displayActive = True
            .regAddress = 4
            .instancesOfregister = 0
            .regValue = 0
            .bit0 = "SHUT_B"
            .bit0TT = "Shutdown command from host"
            .bit1 = "SHUT_A"
            .bit1TT = "Shutdown command from host"
            .bit2 = "RSVD"
            .bit2TT = ""
            .bit3 = "TEMP_SEL"
            .bit3TT = "Internal or External Temperature select"
            .bit4 = "ADC_EN"
            .bit4TT = "ADC enable"
            .bit5 = "RSVD"
            .bit5TT = ""
            .bit6 = "RSVD"
            .bit6TT = ""
            ' The LOAD_PRESENT tool tip refers to CHG_ON, which is bit 0 of the next entry, System
            ' Control2 at address 5.
            .bit7 = "LOAD_PRESENT"
            .bit7TT = "Load Present when CHG_ON = 0"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With

        '*****************************************************************************
        '                   System Control2
        '*****************************************************************************
        With rwRegisters(5)
            .regName = "System Control2"
            .addressToolTip = "Address 0x5"
            .displayActive = True
            .regAddress = 5
            .instancesOfregister = 0
            .regValue = 0
            .bit0 = "CHG_ON"
            .bit0TT = "Charge FET Control"
            .bit1 = "DSG_ON"
            .bit1TT = "Discharge FET Control"
            .bit2 = "RSVD"
            .bit2TT = ""
            .bit3 = "RSVD"
            .bit3TT = ""
            .bit4 = "RSVD"
            .bit4TT = ""
            ' CC_ONESHOT and CC_EN are separate bits, 5 and 6, so each keeps its own label and
            ' tool tip even though both belong to the coulomb counter.
            .bit5 = "CC_ONESHOT"
            .bit5TT = "Coulomb counter single 250ms reading"
            .bit6 = "CC_EN"
            .bit6TT = "Coulomb counter continuous operation enable"
            .bit7 = "DLY_DIS"
            .bit7TT = "Disable OV, OCD and SCD delays"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With

        '*****************************************************************************
        '                   Protection 1
        '*****************************************************************************
        With rwRegisters(6)
            .regName = "Protection 1"
            .addressToolTip = "Address 0x6"
            .displayActive = True
            .regAddress = 6
            .instancesOfregister = 0
            .regValue = 0
            ' In Protection 1, bits 0 to 2 form one three-bit threshold field and bits 3 to 4 form
            ' a two-bit delay field. The threshold is (regValue And 7) and the delay is ((regValue
            ' >> 3) And 3). For example, &H1A (binary 0001 1010) gives threshold 2 and delay 3.
            .bit0 = "SCD_T0"
            .bit0TT = "Short circuit in discharge threshold. Bit0-2"
            .bit1 = "SCD_T1"
            .bit1TT = "Short circuit in discharge threshold. Bit0-2"
            .bit2 = "SCD_T2"
            .bit2TT = "Short circuit in discharge threshold. Bit0-2"
            .bit3 = "SCD_D0"
            .bit3TT = "Short circuit discharge delay in usec LSB. Bit3-4"
            .bit4 = "SCD_D1"
            .bit4TT = "Short circuit discharge delay in usec. Bit3-4"
            .bit5 = "RSVD"
            .bit5TT = ""
            .bit6 = "RSVD"
            .bit6TT = ""
            ' RSNS in bit 7 is set apart from the threshold field in bits 0 to 2, with reserved
            ' bits 5 and 6 between them, although its tool tip ties it to both the OCD and SCD
            ' thresholds.
            .bit7 = "RSNS"
            .bit7TT = "OCD and SCD thresholds"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   Protection 2
        '*****************************************************************************

        With rwRegisters(7)
            .regName = "Protection 2"
            .addressToolTip = "Address 0x7"
            .displayActive = True
            .regAddress = 7
            .instancesOfregister = 0
            ' &H40 sets only bit 6. The three-bit delay field in bits 4 to 6 therefore starts at 4
            ' (binary 100), and the four-bit threshold field in bits 0 to 3 starts at 0.
            .regValue = &H40
            ' Bits 0 to 3 give a threshold from 0 to 15, and bits 4 to 6 give a delay from 0 to 7.
            ' Only bit 7 is unused, which is why leftBitLabel below is Bit6.
            .bit0 = "OCD_T0"
            .bit0TT = "Overcurrent discharge threshold. Bit0-3"
            .bit1 = "OCD_T1"
            .bit1TT = "Overcurrent discharge threshold. Bit0-3"
            .bit2 = "OCD_T2"
            .bit2TT = "Overcurrent discharge threshold. Bit0-3"
            .bit3 = "OCD_T3"
            .bit3TT = "Overcurrent discharge threshold. Bit0-3"
            .bit4 = "OCD_D0"
            .bit4TT = "Overcurrent discharge delay. Bit4-6"
            .bit5 = "OCD_D1"
            .bit5TT = "Overcurrent discharge delay. Bit4-6"
            .bit6 = "OCD_D2"
            .bit6TT = "Overcurrent discharge delay. Bit4-6"
            .bit7 = "DONOTDISPLAY"
            .bit7TT = ""
            .dispBit0 = True
            .dispBit7 = False
            .leftBitLabel = "Bit6"
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   Protection 3
        '*****************************************************************************
        With rwRegisters(8)
            .regName = "Protection 3"
            .addressToolTip = "Address 0x8"
            .displayActive = True
            .regAddress = 8
            .instancesOfregister = 0
            ' &H80 sets only bit 7. The undervoltage delay field in bits 6 and 7 therefore starts
            ' at 2 (binary 10), the overvoltage delay in bits 4 and 5 starts at 0, and bits 0 to 3
            ' are reserved.
            .regValue = &H80
            .bit0 = "RSVD"
            .bit0TT = ""
            .bit1 = "RSVD"
            .bit1TT = ""
            .bit2 = "RSVD"
            .bit2TT = ""
            .bit3 = "RSVD"
            .bit3TT = ""
            .bit4 = "OV_DO"
            .bit4TT = "Overvoltage delay. Bit4-5"
            .bit5 = "OV_D1"
            .bit5TT = "Overvoltage delay. Bit4-5"
            .bit6 = "UV_D0"
            .bit6TT = "Under voltage delay. Bit6-7"
            .bit7 = "UV_D1"
            .bit7TT = "Under voltage delay. Bit6-7"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   OV_TRIP
        '*****************************************************************************
        With rwRegisters(9)
            ' OV_TRIP and UV_TRIP are whole-byte fields in which no bit stands alone. All eight
            ' bits read as one number from 0 to 255, with bit0 the least and bit7 the most
            ' significant bit.
            .regName = "OV_TRIP"
            .addressToolTip = "Address 0x9"
            .displayActive = True
            .regAddress = 9
            .instancesOfregister = 0
            ' &HFF sets all eight bits, so this threshold starts at its largest value, 255.
            .regValue = &HFF
            .bit0 = "OV_T0"
            .bit0TT = "ADC mapping of OCV protection threshold LSB. Bit0-7"
            .bit1 = "OV_T1"
            .bit1TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit2 = "OV_T2"
            .bit2TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit3 = "OV_T3"
            .bit3TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit4 = "OV_T4"
            .bit4TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit5 = "OV_T5"
            .bit5TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit6 = "OV_T6"
            .bit6TT = "ADC mapping of OCV protection threshold. Bit0-7"
            .bit7 = "OV_T7"
            .bit7TT = "ADC mapping of OCV protection threshold MSB. Bit0-7"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   UV_TRIP
        '*****************************************************************************
        With rwRegisters(10)
            .regName = "UV_TRIP"
            .addressToolTip = "Address 0xA"
            .displayActive = True
            .regAddress = 10
            .instancesOfregister = 0
            ' &HF sets bits 0 to 3 only, so UV_TRIP starts at 15 within its range of 0 to 255.
            .regValue = &HF
            .bit0 = "UV_T0"
            .bit0TT = "ADC mapping of under voltage protection threshold LSB. Bit0-7"
            .bit1 = "UV_T1"
            .bit1TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit2 = "UV_T2"
            .bit2TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit3 = "UV_T3"
            .bit3TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit4 = "UV_T4"
            .bit4TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit5 = "UV_T5"
            .bit5TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit6 = "UV_T6"
            .bit6TT = "ADC mapping of under voltage protection threshold. Bit0-7"
            .bit7 = "UV_T7"
            .bit7TT = "ADC mapping of under voltage protection threshold MSB. Bit0-7"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 24)
        End With
        '*****************************************************************************
        '                   CC_CFG
        '*****************************************************************************
        With rwRegisters(11)
            ' Bits 0 to 5 form one six-bit configuration field with values from 0 to 63, and bits
            ' 6 and 7 are unused.
            .regName = "CC_CFG"
            .addressToolTip = "Address 0xB"
            .displayActive = True
            .regAddress = 11
            .instancesOfregister = 0
            ' In binary, &H19 is 0001 1001, so CC_CFG0, CC_CFG3 and CC_CFG4 start set and CC_CFG1,
            ' CC_CFG2 and CC_CFG5 start clear.
            .regValue = &H19        '25     Recommended setting by the datasheet
            .bit0 = "CC_CFG0"
            .bit0TT = "Coulomb Counter Configuration Bit 0"
            .bit1 = "CC_CFG1"
            .bit1TT = "Coulomb Counter Configuration Bit 1"
            .bit2 = "CC_CFG2"
            .bit2TT = "Coulomb Counter Configuration Bit 2"
            .bit3 = "CC_CFG3"
            .bit3TT = "Coulomb Counter Configuration Bit 3"
            .bit4 = "CC_CFG4"
            .bit4TT = "Coulomb Counter Configuration Bit 4"
            .bit5 = "CC_CFG5"
            .bit5TT = "Coulomb Counter Configuration Bit 5"
            .bit6 = "DONOTDISPLAY"
            .bit6TT = ""
            .bit7 = "DONOTDISPLAY"
            .bit7TT = ""
            ' CC_CFG is the only entry in any of the tables with dispBit0 set False. leftBitLabel
            ' is Bit5 because CC_CFG5 is the highest named bit.
            .dispBit0 = False
            .dispBit7 = False
            .leftBitLabel = "Bit5"         'Handling Special case
            ReDim .lblControls(0 To 24)
        End With
#End Region
#Region "Read Only Registers"
        '*****************************************************************************
        '
        '                       Read Only Registers
        '
        '*****************************************************************************

        With roRegisters(0)
            ' Read-only entries set only a name, an address, a unit text, the display flag and a
            ' type letter. No regValue, bit labels, instancesOfregister or lblControls array are
            ' assigned to them here.
            .regName = "Voltage Cell 1"
            ' Read-only addresses climb by two per entry, so address = 12 + 2 × index. Index 0 is
            ' 12, index 14 is 40 and index 19 is 50. The odd addresses in between never appear as
            ' entries of their own.
            .regAddress = 12
            .dispUnits = "Volts"
            .displayActive = True
            ' The type letter groups the readings. Indices 0 to 14, the fifteen cell voltages, use
            ' 'V', while the battery voltage, the three temperature sensors and the coulomb
            ' counter use 'B', 'T' and 'I'.
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(1)
            .regName = "Voltage Cell 2"
            .regAddress = 14
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(2)
            .regName = "Voltage Cell 3"
            .regAddress = 16
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(3)
            .regName = "Voltage Cell 4"
            .regAddress = 18
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(4)
            .regName = "Voltage Cell 5"
            .regAddress = 20
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(5)
            .regName = "Voltage Cell 6"
            .regAddress = 22
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(6)
            .regName = "Voltage Cell 7"
            .regAddress = 24
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(7)
            .regName = "Voltage Cell 8"
            .regAddress = 26
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(8)
            .regName = "Voltage Cell 9"
            .regAddress = 28
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(9)
            .regName = "Voltage Cell 10"
            .regAddress = 30
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(10)
            .regName = "Voltage Cell 11"
            .regAddress = 32
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(11)
            .regName = "Voltage Cell 12"
            .regAddress = 34
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(12)
            .regName = "Voltage Cell 13"
            .regAddress = 36
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(13)
            .regName = "Voltage Cell 14"
            .regAddress = 38
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(14)
            .regName = "Voltage Cell 15"
            .regAddress = 40
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "V"c
        End With
        '*****************************************************************************
        With roRegisters(15)
            ' Battery Voltage continues the same two-step address pattern at 42. It keeps the
            ' Volts unit of the cells but takes its own type letter.
            .regName = "Battery Voltage"
            .regAddress = 42
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "B"c
        End With
        '*****************************************************************************
        With roRegisters(16)
            .regName = "Temp Sensor 1"
            .regAddress = 44
            ' The three temperature entries at 44, 46 and 48 carry the unit text Vtsx rather than
            ' a temperature unit, and share the type letter 'T'.
            .dispUnits = "Vtsx"
            .displayActive = True
            .regDataType = "T"c
        End With
        '*****************************************************************************
        With roRegisters(17)
            .regName = "Temp Sensor 2"
            .regAddress = 46
            .dispUnits = "Vtsx"
            .displayActive = True
            .regDataType = "T"c
        End With
        '*****************************************************************************
        With roRegisters(18)
            .regName = "Temp Sensor 3"
            .regAddress = 48
            .dispUnits = "Vtsx"
            .displayActive = True
            .regDataType = "T"c
        End With
        '*****************************************************************************
        With roRegisters(19)
            ' Coulomb Counter is index 19 at address 50, the last read-only entry, which makes
            ' twenty read-only entries in all.
            .regName = "Coulomb Counter"
            .regAddress = 50
            .dispUnits = "Volts"
            .displayActive = True
            .regDataType = "I"c
        End With
#End Region
#Region "EEPROM Registers"
        '*****************************************************************************
        With eeRegisters(0)
            ' EEPROM entries sit at addresses 80 to 90, which is the index plus 80, leaving a gap
            ' after the read-only block ends at 50. Unlike read-write entries, they set no
            ' addressToolTip.
            .regName = "System Config"
            .displayActive = True
            .regAddress = 80
            .regValue = 0
            .instancesOfregister = 0
            ' The ADC gain is split across two entries. ADCGAIN3 and ADCGAIN4 sit in bits 2 and 3
            ' here, and ADCGAIN0 to ADCGAIN2 sit in bits 5 to 7 of Thermal Trim. ADCGAIN4 is the
            ' tool-tipped MSB, so the five-bit gain is ((this >> 2) And 3) × 8 + ((Thermal Trim >>
            ' 5) And 7). For example, &H0C here with &H20 there gives 3 × 8 + 1 = 25.
            .bit0 = "DEVLOC_B0"
            .bit0TT = "Device Location Low Byte"
            .bit1 = "DEVLOC_B1"
            .bit1TT = "Device Location High Byte"
            .bit2 = "ADCGAIN3"
            .bit2TT = "ADC Gain Bit 3"
            .bit3 = "ADCGAIN4"
            .bit3TT = "ADC Gain MSB"
            .bit4 = "EXTLDO"
            .bit4TT = "External LDO Voltage"
            .bit5 = "CURVEDIS"
            .bit5TT = "BadGap curvature correction"
            .bit6 = "TSHUTDIS"
            .bit6TT = "Thermal Shutdown Disable"
            .bit7 = "CRC_EN"
            .bit7TT = "Enable Communication CRC "
            .dispBit0 = True
            .dispBit7 = True
            ' EEPROM entries allocate 8 label-control slots, bounds 0 to 7, instead of the 25 used
            ' by read-write entries.
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(1)
            .regName = "ADCOffset"
            .displayActive = True
            .regAddress = 81
            .regValue = 0
            .instancesOfregister = 0
            ' All eight bits of ADCOffset form one offset value, with bit0 as the least
            ' significant bit.
            .bit0 = "ADCOSET0"
            .bit0TT = "ADC Offset LSB"
            .bit1 = "ADC0SET1"
            .bit1TT = "ADC Offset Bit 1"
            .bit2 = "ADC0SET2"
            .bit2TT = "ADC Offset Bit 2"
            .bit3 = "ADC0SET3"
            .bit3TT = "ADC Offset Bit 3"
            .bit4 = "ADC0SET4"
            .bit4TT = "ADC Offset Bit 4"
            .bit5 = "ADC0SET5"
            .bit5TT = "ADC Offset Bit 5"
            .bit6 = "ADC0SET6"
            .bit6TT = "ADC Offset Bit 6"
            .bit7 = "ADC0SET7"
            .bit7TT = "ADC Offset Bit 7"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        '  BG Trim
        '*****************************************************************************
        With eeRegisters(2)
            ' BG_TRIM is also a full eight-bit field, running from BGTRM_LSB in bit 0 to BGTRM_MSB
            ' in bit 7.
            .regName = "BG_TRIM"
            .displayActive = True
            .regAddress = 82
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "BGTRM_LSB"
            .bit0TT = "Bandgap Trim LSB"
            .bit1 = "BGTRM_B1"
            .bit1TT = "Bandgap Trim Bit 1"
            .bit2 = "BGTRM_B2"
            .bit2TT = "Bandgap Trim Bit 2"
            .bit3 = "BGTRM_B3"
            .bit3TT = "Bandgap Trim Bit 3"
            .bit4 = "BGTRM_B4"
            .bit4TT = "Bandgap Trim Bit 4"
            .bit5 = "BGTRM_B5"
            .bit5TT = "Bandgap Trim Bit 5"
            .bit6 = "BGTRM_B6"
            .bit6TT = "Bandgap Trim Bit 6"
            .bit7 = "BGTRM_MSB"
            .bit7TT = "Bandgap Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(3)
            ' ADC 1 to ADC 5 Trim use consecutive addresses 83 to 87 with the same eight-bit
            ' layout. Only the channel number in the names and tool tips changes, so channel N
            ' sits at address 82 + N.
            .regName = "ADC 1 Trim"
            .displayActive = True
            .regAddress = 83
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "ADC_1_B0"
            .bit0TT = "ADC Channel 1 Trim LSB"
            .bit1 = "ADC_1_B1"
            .bit1TT = "ADC Channel 1 Trim Bit 1"
            .bit2 = "ADC_1_B2"
            .bit2TT = "ADC Channel 1 Trim Bit 2"
            .bit3 = "ADC_1_B3"
            .bit3TT = "ADC Channel 1 Trim Bit 3"
            .bit4 = "ADC_1_B4"
            .bit4TT = "ADC Channel 1 Trim Bit 4"
            .bit5 = "ADC_1_B5"
            .bit5TT = "ADC Channel 1 Trim Bit 5"
            .bit6 = "ADC_1_B6"
            .bit6TT = "ADC Channel 1 Trim Bit 6"
            .bit7 = "ADC_1_B7"
            .bit7TT = "ADC Channel 1 Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(4)
            .regName = "ADC 2 Trim"
            .displayActive = True
            .regAddress = 84
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "ADC_2_B0"
            .bit0TT = "ADC Channel 2 Trim LSB"
            .bit1 = "ADC_2_B1"
            .bit1TT = "ADC Channel 2 Trim Bit 1"
            .bit2 = "ADC_2_B2"
            .bit2TT = "ADC Channel 2 Trim Bit 2"
            .bit3 = "ADC_2_B3"
            .bit3TT = "ADC Channel 2 Trim Bit 3"
            .bit4 = "ADC_2_B4"
            .bit4TT = "ADC Channel 2 Trim Bit 4"
            .bit5 = "ADC_2_B5"
            .bit5TT = "ADC Channel 2 Trim Bit 5"
            .bit6 = "ADC_2_B6"
            .bit6TT = "ADC Channel 2 Trim Bit 6"
            .bit7 = "ADC_2_B7"
            .bit7TT = "ADC Channel 2 Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(5)
            .regName = "ADC 3 Trim"
            .displayActive = True
            .regAddress = 85
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "ADC_3_B0"
            .bit0TT = "ADC Channel 3 Trim LSB"
            .bit1 = "ADC_3_B1"
            .bit1TT = "ADC Channel 3 Trim Bit 1"
            .bit2 = "ADC_3_B2"
            .bit2TT = "ADC Channel 3 Trim Bit 2"
            .bit3 = "ADC_3_B3"
            .bit3TT = "ADC Channel 3 Trim Bit 3"
            .bit4 = "ADC_3_B4"
            .bit4TT = "ADC Channel 3 Trim Bit 4"
            .bit5 = "ADC_3_B5"
            .bit5TT = "ADC Channel 3 Trim Bit 5"
            .bit6 = "ADC_3_B6"
            .bit6TT = "ADC Channel 3 Trim Bit 6"
            .bit7 = "ADC_3_B7"
            .bit7TT = "ADC Channel 3 Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(6)
            .regName = "ADC 4 Trim"
            .displayActive = True
            .regAddress = 86
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "ADC_4_B0"
            .bit0TT = "ADC Channel 4 Trim LSB"
            .bit1 = "ADC_4_B1"
            .bit1TT = "ADC Channel 4 Trim Bit 1"
            .bit2 = "ADC_4_B2"
            .bit2TT = "ADC Channel 4 Trim Bit 2"
            .bit3 = "ADC_4_B3"
            .bit3TT = "ADC Channel 4 Trim Bit 3"
            .bit4 = "ADC_4_B4"
            .bit4TT = "ADC Channel 4 Trim Bit 4"
            .bit5 = "ADC_4_B5"
            .bit5TT = "ADC Channel 4 Trim Bit 5"
            .bit6 = "ADC_4_B6"
            .bit6TT = "ADC Channel 4 Trim Bit 6"
            .bit7 = "ADC_4_B7"
            .bit7TT = "ADC Channel 4 Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        '  ADC 5 Trim Register
        '*****************************************************************************
        With eeRegisters(7)
            .regName = "ADC 5 Trim"
            .displayActive = True
            .regAddress = 87
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "ADC_5_B0"
            .bit0TT = "ADC Channel 5 Trim LSB"
            .bit1 = "ADC_5_B1"
            .bit1TT = "ADC Channel 5 Trim Bit 1"
            .bit2 = "ADC_5_B2"
            .bit2TT = "ADC Channel 5 Trim Bit 2"
            .bit3 = "ADC_5_B3"
            .bit3TT = "ADC Channel 5 Trim Bit 3"
            .bit4 = "ADC_5_B4"
            .bit4TT = "ADC Channel 5 Trim Bit 4"
            .bit5 = "ADC_5_B5"
            .bit5TT = "ADC Channel 5 Trim Bit 5"
            .bit6 = "ADC_5_B6"
            .bit6TT = "ADC Channel 5 Trim Bit 6"
            .bit7 = "ADC_5_B7"
            .bit7TT = "ADC Channel 5 Trim Bit MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        With eeRegisters(8)
            ' CC VREF Trim uses bits 0 to 4 only. Bits 5 to 7 are marked, dispBit7 is False and
            ' leftBitLabel is Bit4, the same shape as the cell balance entries.
            .regName = "CC VREF Trim"
            .displayActive = True
            .regAddress = 88
            .regValue = 0
            .instancesOfregister = 0
            .bit0 = "CCVREF_LSB"
            .bit0TT = "Coulomb Counter VRef Trim LSB"
            .bit1 = "CCVREF_B1"
            .bit1TT = "Coulomb Counter VRef Trim Bit 1"
            .bit2 = "CCVREF_B2"
            .bit2TT = "Coulomb Counter VRef Trim Bit 2"
            .bit3 = "CCVREF_B3"
            .bit3TT = "Coulomb Counter VRef Trim Bit 3"
            .bit4 = "CCVREF_MSB"
            .bit4TT = "Coulomb Counter VRef Trim Bit MSB"
            .bit5 = "DONOTDISPLAY"
            .bit5TT = ""
            .bit6 = "DONOTDISPLAY"
            .bit6TT = ""
            .bit7 = "DONOTDISPLAY"
            .bit7TT = ""
            .dispBit0 = True
            .dispBit7 = False
            .leftBitLabel = "Bit4"
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        '  Thermal Trim Register
        '*****************************************************************************
        With eeRegisters(9)
            .regName = "Thermal Trim"
            .displayActive = True
            .regAddress = 89
            .regValue = 0
            .instancesOfregister = 0
            ' Bits 0 to 4 hold the five-bit thermal trim, 0 to 31. Bits 5 to 7 carry the three low
            ' ADC gain bits that pair with bits 2 and 3 of System Config.
            .bit0 = "THERM_B0"
            .bit0TT = "Thermal Trim LSB"
            .bit1 = "THERM_B1"
            .bit1TT = "Thermal Trim Bit 1"
            .bit2 = "THERM_B2"
            .bit2TT = "Thermal Trim Bit 2"
            .bit3 = "THERM_B3"
            .bit3TT = "Thermal Trim Bit 3"
            .bit4 = "THERM_B4"
            .bit4TT = "Thermal Trim Bit MSB"
            .bit5 = "ADCGAIN0"
            .bit5TT = "ADCGAIN LSB"
            .bit6 = "ADCGAIN1"
            .bit6TT = "ADC GAIN Bit 1"
            .bit7 = "ADCGAIN2"
            .bit7TT = "ADC GAIN Bit 2"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
        '*****************************************************************************
        '  Oscillator Trim Register
        '*****************************************************************************
        With eeRegisters(10)
            .regName = "HFO Trim"
            .displayActive = True
            .regAddress = 90
            .regValue = 0
            .instancesOfregister = 0
            ' HFO Trim splits its byte between a five-bit oscillator trim in bits 0 to 4 and a
            ' three-bit I2C slave address field in bits 5 to 7. For example, &HA3 (binary 1010
            ' 0011) gives trim 3 and address field 5.
            .bit0 = "OSC_B0"
            .bit0TT = "Oscillator Trim LSB"
            .bit1 = "OSC_B1"
            .bit1TT = "Oscillator Trim Bit 1"
            .bit2 = "OSC_B2"
            .bit2TT = "Oscillator Trim Bit 2"
            .bit3 = "OSC_B3"
            .bit3TT = "Oscillator Trim Bit 3"
            .bit4 = "OSC_B4"
            .bit4TT = "Oscillator Trim Bit MSB"
            .bit5 = "I2CADD_B0"
            .bit5TT = "I2C Slave Address LSB"
            .bit6 = "I2CADD_B1"
            .bit6TT = "I2C Slave Address Bit 1"
            .bit7 = "I2CADD_B2"
            .bit7TT = "I2C Slave Address MSB"
            .dispBit0 = True
            .dispBit7 = True
            ReDim .lblControls(0 To 7)
        End With
#End Region

        ' The target address is read last, from MainForm's text box, by prefixing "&H" so the text
        ' parses as hex: "1A" becomes &H1A, which is 26. Empty or non-hex text makes CShort throw
        ' an InvalidCastException. The register tables are already filled by that point, but
        ' gTargetAddress is left unset.
        gTargetAddress = CShort("&H" & MainForm.textBoxTgtAddress.Text)

    End Sub

#End Region

End Module
