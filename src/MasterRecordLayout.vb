''' <summary>
''' Holds byte offsets within one 53-byte record, which MasterRecord.ReadRecord adds to each
''' record's start. Single bytes sit at 0, 3, 4, 24, 33 and 34, a two-byte value at 1, text fields
''' at 7 (16 bytes) and 36 (14 bytes, ending at 49), and dates at 25 and 29. Every instance begins
''' with the same values, since each is an initialized instance field.
''' </summary>
Friend NotInheritable Class MasterRecordLayout
    Public RecordLength As Short = 53

    Public BaseOffset As Short = 0
    Public SecondOffset As Short = 1
    Public ThirdOffset As Short = 2
    Public FourthOffset As Short = 3
    Public FifthOffset As Short = 4

    Public FileNumberOffset As Short = 0
    Public TitleOffset As Short = 1
    Public SixthOffset As Short = 2
    Public DataRecordLengthOffset As Short = 3
    Public ColumnCountOffset As Short = 4
    Public SeventhOffset As Short = 5
    Public EighthOffset As Short = 6
    Public SecurityNameOffset As Short = 7
    ''' <summary>
    ''' Passed with SecurityNameOffset to ReadPaddedString. 7 + 16 = 23, which is where TrailerLength
    ''' begins.
    ''' </summary>
    Public SecurityNameLength As Short = 16
    Public TrailerLength As Short = 23
    Public FlagOffset As Short = 24 ' "Y" or "*"
    Public StartDateOffset As Short = 25
    Public ReservedA As Short = 26
    Public ReservedB As Short = 27
    Public ReservedC As Short = 28
    Public EndDateOffset As Short = 29
    Public ReservedD As Short = 30
    Public ReservedE As Short = 31
    Public ReservedF As Short = 32
    Public PeriodOffset As Short = 33
    Public LevelOffset As Short = 34
    Public ReservedG As Short = 35
    Public SymbolOffset As Short = 36

    Public SymbolLength As Short = 14

    Public ReservedH As Short = 50
    Public ReservedI As Short = 51
    Public ReservedJ As Short = 52
End Class
