''' <summary>
''' Holds byte offsets and lengths of fields inside one 150-byte record; ExtendedRecord creates an
''' instance per read and adds these values to the record's start offset. Only the named offsets are
''' read by ExtendedRecord: symbol, security name, period, file number, column flags and the two
''' dates.
''' </summary>
Friend NotInheritable Class ExtendedRecordLayout
    Public RecordSize As Short = 150
    Public Slot01 As Short = 10
    Public Slot02 As Short = 11
    Public Slot03 As Short = 14
    Public Slot04 As Short = 15
    Public Slot05 As Short = 18
    Public Slot06 As Short = 19
    Public Slot07 As Short
    Public Slot08 As Short = 0
    ''' <summary>
    ''' The symbol spans bytes 1 to 14.
    ''' </summary>
    Public SymbolOffset As Short = 1
    Public SymbolLength As Short = 14
    ''' <summary>
    ''' The security name spans bytes 16 to 60, ending before the period byte at 62.
    ''' </summary>
    Public SecurityNameOffset As Short = 16
    Public SecurityNameLength As Short = 45
    Public Slot13 As Short = 40
    Public Slot14 As Short = 41
    Public Slot15 As Short = 42
    Public Slot16 As Short = 3
    Public Slot17 As Short = 46
    Public Slot18 As Short = 47
    Public Slot19 As Short = 13
    Public PeriodOffset As Short = 62
    Public Slot21 As Short = 63
    Public Slot22 As Short = 1

    ''' <summary>
    ''' The file number is read by ReadInt16AtOffset starting at this byte.
    ''' </summary>
    Public FileNumberOffset As Short = 65
    Public Slot24 As Short = 66
    Public Slot25 As Short = 67

    Public Slot26 As Short = 2
    Public ColumnFlagsOffset As Short = 70
    Public Slot28 As Short = 71
    Public Slot29 As Short = 7
    Public Slot30 As Short = 80
    Public Slot31 As Short = 81
    Public Slot32 As Short = 82
    Public Slot33 As Short = 83
    Public Slot34 As Short = 84
    Public Slot35 As Short = 85
    Public Slot36 As Short = 86
    Public Slot37 As Short = 87
    Public Slot38 As Short = 16
    Public CreatedOffset As Short = 104
    Public Slot40 As Short = 105
    Public Slot41 As Short = 106
    Public Slot42 As Short = 107
    ''' <summary>
    ''' The created and modified dates start four bytes apart.
    ''' </summary>
    Public ModifiedOffset As Short = 108
    Public Slot44 As Short = 109
    Public Slot45 As Short = 110
    Public Slot46 As Short = 111
    Public Slot47 As Short = 112
    Public Slot48 As Short = 3
    Public Slot49 As Short = 116
    Public Slot50 As Short = 117
    Public Slot51 As Short = 118
    Public Slot52 As Short = 119
    Public Slot53 As Short = 120
    Public Slot54 As Short = 29

End Class
