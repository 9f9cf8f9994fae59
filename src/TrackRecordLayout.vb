''' <summary>
''' Holds 59 public Short fields, Code01 to Code59, that the constructor fills with fixed values.
''' Every new instance therefore starts with the same table. The fields stay writable, so a caller
''' can change one instance without affecting others.
''' </summary>
Friend NotInheritable Class TrackRecordLayout
    Public Code01 As Short
    Public Code02 As Short
    Public Code03 As Short
    Public Code04 As Short
    Public Code05 As Short
    Public Code06 As Short
    Public Code07 As Short
    Public Code08 As Short
    Public Code09 As Short
    Public Code10 As Short
    Public Code11 As Short
    Public Code12 As Short
    Public Code13 As Short
    Public Code14 As Short
    Public Code15 As Short
    Public Code16 As Short
    Public Code17 As Short
    Public Code18 As Short
    Public Code19 As Short
    Public Code20 As Short
    Public Code21 As Short
    Public Code22 As Short
    Public Code23 As Short
    Public Code24 As Short
    Public Code25 As Short
    Public Code26 As Short
    Public Code27 As Short
    Public Code28 As Short
    Public Code29 As Short
    Public Code30 As Short
    Public Code31 As Short
    Public Code32 As Short
    Public Code33 As Short
    Public Code34 As Short
    Public Code35 As Short
    Public Code36 As Short
    Public Code37 As Short
    Public Code38 As Short
    Public Code39 As Short
    Public Code40 As Short
    Public Code41 As Short
    Public Code42 As Short
    Public Code43 As Short
    Public Code44 As Short
    Public Code45 As Short
    Public Code46 As Short
    Public Code47 As Short
    Public Code48 As Short
    Public Code49 As Short
    Public Code50 As Short
    Public Code51 As Short
    Public Code52 As Short
    Public Code53 As Short
    Public Code54 As Short
    Public Code55 As Short
    Public Code56 As Short
    Public Code57 As Short
    Public Code58 As Short
    Public Code59 As Short

    ''' <summary>
    ''' Assigns each of the 59 fields exactly once. Because every assignment is an independent
    ''' constant, their order has no effect on the result.
    ''' </summary>
    Public Sub New()
        Code01 = 192
        Code02 = 0
        Code03 = 1
        Code04 = 2
        Code05 = 3
        Code06 = 4
        Code07 = 0
        Code08 = 1
        Code09 = 2
        Code10 = 3
        Code11 = 2
        Code12 = 6
        Code13 = 7
        Code14 = 8
        Code15 = 1
        Code16 = 9
        Code17 = 10
        Code18 = 11
        Code19 = 13
        Code20 = 25
        Code21 = 6
        Code22 = 32
        Code23 = 16
        Code24 = 49
        Code25 = 11
        ' The assignments for Code26 to Code38 appear out of field order, but each field still
        ' receives exactly one value.
        Code38 = 60
        Code30 = 61
        Code31 = 3
        Code26 = 64
        Code27 = 65
        Code28 = 66
        Code29 = 67
        Code36 = 69
        Code37 = 3
        Code32 = 72
        Code33 = 73
        Code34 = 74
        Code35 = 75
        Code39 = 77
        Code40 = 3
        Code41 = 80
        Code42 = 84
        Code43 = 88
        Code44 = 38
        Code45 = 126
        Code46 = 127
        Code47 = 128
        Code48 = 129
        ' Code49 and Code50 both hold 131. After them, Code51 to Code58 take 132 to 139, rising by
        ' one per field.
        Code49 = 131
        Code50 = 131
        Code51 = 132
        Code52 = 133
        Code53 = 134
        Code54 = 135
        Code55 = 136
        Code56 = 137
        Code57 = 138
        Code58 = 139
        ' Code59 breaks the rising run that ends with Code58 at 139, taking 52 instead.
        Code59 = 52
    End Sub
End Class
