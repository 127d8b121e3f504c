Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Data shared by the forms and modules: the adapter channels, the register tables, the target
''' address and ADC corrections, and the Windows profile functions used to read .ini files.
''' </summary>
Module GlobalConstants

    'Names of the communication manager channels, filled by SetupAppwithFirstFreeAdapter.
    Public Structure CommAdapter
        Public cmdPipe() As Byte
        Public dataPipeName() As Byte
        Public priorityPipeName() As Byte
        Public evName() As Byte
        Public dataPipeStringName As String
    End Structure

    'One device register with its display texts and the controls that show it.
    Public Structure DeviceRegister
        Public regName As String
        Public addressToolTip As String
        Public displayActive As Boolean
        Public regAddress As Short
        Public regValue As Integer
        Public instancesOfregister As Integer
        Public bit0, bit1, bit2, bit3, bit4, bit5, bit6, bit7 As String
        Public bit0TT, bit1TT, bit2TT, bit3TT, bit4TT, bit5TT, bit6TT, bit7TT As String
        Public bit0Help, bit1Help, bit2Help, bit3Help, bit4Help, bit5Help, bit6Help, bit7Help As String
        Public dispBit0 As Boolean
        Public dispBit7 As Boolean
        Public leftBitLabel As String
        Public lblControls() As Label
        Public textBoxObject As TextBox
        Public regValueInvalid As Boolean
        Public regValueInactive As Boolean
        Public dispUnits As String
        Public regDataType As Char
    End Structure

    Public Structure seqFile
        Public seqName As String
    End Structure

    Public Enum I2CCmd
        readByte
        writeByte
    End Enum

    Public commAdp As CommAdapter
    Public rwRegisters(11) As DeviceRegister
    Public roRegisters(19) As DeviceRegister
    Public eeRegisters(10) As DeviceRegister
    Public seqObj(7) As sequenceUI

    'I2C target address in its 8-bit bus form: the 7-bit address shifted left by one.
    Public gTargetAddress As Short
    Public gCRCEnabled As Boolean
    Public gVoltageGain As Double
    Public gvoltageOffset As Double
    Public gerrorMessage As String

    Public Const gmaxCellCount As Integer = 15
    Public Const eeRWregMax As Integer = 10

    Public ReadOnly BITHIGHCOLOR As Color = Color.Red
    Public ReadOnly BITLOWCOLOR As Color = Color.LightGreen

    'CRC-8 of the bq769x0 bus, polynomial x^8+x^2+x+1 (0x07): entry n is the CRC of byte n.
    Public ReadOnly CRC256Lookup() As Byte = { _
        &H00, &H07, &H0E, &H09, &H1C, &H1B, &H12, &H15, &H38, &H3F, &H36, &H31, &H24, &H23, &H2A, &H2D, _
        &H70, &H77, &H7E, &H79, &H6C, &H6B, &H62, &H65, &H48, &H4F, &H46, &H41, &H54, &H53, &H5A, &H5D, _
        &HE0, &HE7, &HEE, &HE9, &HFC, &HFB, &HF2, &HF5, &HD8, &HDF, &HD6, &HD1, &HC4, &HC3, &HCA, &HCD, _
        &H90, &H97, &H9E, &H99, &H8C, &H8B, &H82, &H85, &HA8, &HAF, &HA6, &HA1, &HB4, &HB3, &HBA, &HBD, _
        &HC7, &HC0, &HC9, &HCE, &HDB, &HDC, &HD5, &HD2, &HFF, &HF8, &HF1, &HF6, &HE3, &HE4, &HED, &HEA, _
        &HB7, &HB0, &HB9, &HBE, &HAB, &HAC, &HA5, &HA2, &H8F, &H88, &H81, &H86, &H93, &H94, &H9D, &H9A, _
        &H27, &H20, &H29, &H2E, &H3B, &H3C, &H35, &H32, &H1F, &H18, &H11, &H16, &H03, &H04, &H0D, &H0A, _
        &H57, &H50, &H59, &H5E, &H4B, &H4C, &H45, &H42, &H6F, &H68, &H61, &H66, &H73, &H74, &H7D, &H7A, _
        &H89, &H8E, &H87, &H80, &H95, &H92, &H9B, &H9C, &HB1, &HB6, &HBF, &HB8, &HAD, &HAA, &HA3, &HA4, _
        &HF9, &HFE, &HF7, &HF0, &HE5, &HE2, &HEB, &HEC, &HC1, &HC6, &HCF, &HC8, &HDD, &HDA, &HD3, &HD4, _
        &H69, &H6E, &H67, &H60, &H75, &H72, &H7B, &H7C, &H51, &H56, &H5F, &H58, &H4D, &H4A, &H43, &H44, _
        &H19, &H1E, &H17, &H10, &H05, &H02, &H0B, &H0C, &H21, &H26, &H2F, &H28, &H3D, &H3A, &H33, &H34, _
        &H4E, &H49, &H40, &H47, &H52, &H55, &H5C, &H5B, &H76, &H71, &H78, &H7F, &H6A, &H6D, &H64, &H63, _
        &H3E, &H39, &H30, &H37, &H22, &H25, &H2C, &H2B, &H06, &H01, &H08, &H0F, &H1A, &H1D, &H14, &H13, _
        &HAE, &HA9, &HA0, &HA7, &HB2, &HB5, &HBC, &HBB, &H96, &H91, &H98, &H9F, &H8A, &H8D, &H84, &H83, _
        &HDE, &HD9, &HD0, &HD7, &HC2, &HC5, &HCC, &HCB, &HE6, &HE1, &HE8, &HEF, &HFA, &HFD, &HF4, &HF3}

    'Windows profile (.ini) functions of kernel32, ANSI entry points. The strings are marshalled
    'as plain LPSTR, so a default of Nothing passes a null pointer as Windows allows.
    Public Declare Ansi Function GetPrivateProfileString Lib "kernel32" Alias "GetPrivateProfileStringA" _
        (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, _
         <MarshalAs(UnmanagedType.LPStr)> ByVal lpDefault As String, ByVal lpReturnedString As StringBuilder, _
         ByVal nSize As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer
    Public Declare Ansi Function GetPrivateProfileInt Lib "kernel32" Alias "GetPrivateProfileIntA" _
        (<MarshalAs(UnmanagedType.LPStr)> ByVal lpAppName As String, <MarshalAs(UnmanagedType.LPStr)> ByVal lpKeyName As String, _
         ByVal nDefault As Integer, <MarshalAs(UnmanagedType.LPStr)> ByVal lpFileName As String) As Integer

End Module
