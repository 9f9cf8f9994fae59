''' <summary>
''' All fields are a snapshot taken once at construction; the clock is read in UTC, so a long-lived
''' instance keeps its first status.
''' </summary>
Friend NotInheritable Class ScheduleState
    Friend TimeOfDay As TimeSpan = DateTime.UtcNow.TimeOfDay
    Friend WeekendToday As Boolean = False
    Friend IsAvailable As Boolean = False
    Friend Status As String = String.Empty
    Friend StartDay As Short = CShort(My.Forms.MainForm.Config.CurrentDate.Day)
    Friend EndDay As Short = CShort(My.Forms.MainForm.Config.LastTradingDay.Day)
    Friend LowerHours As Single
    Friend UpperHours As Single
    Friend Sub New()
        ' The weekend test uses the day of week of Config.CurrentDate, not of the UTC clock read above.
        WeekendToday = IsWeekend()
        If WeekendToday = False Then
            IsAvailable = True
        End If
        ' A mismatching MarketStatus value forces IsAvailable to False, even on a weekday.
        If My.Forms.MainForm.Config.MarketStatus <> StringResources.LookupString(1014494763) Then
            IsAvailable = False
        End If
        ' The bounds are OpenHour or CloseHour minus (ZoneHours + DaylightHours), e.g. 9 - (8 + 1) = 0, making them
        ' comparable with the UTC hour.
        LowerHours = Convert.ToSingle(Decimal.Subtract(My.Forms.MainForm.Config.OpenHour, (Decimal.Add(My.Forms.MainForm.Config.ZoneHours, My.Forms.MainForm.Config.DaylightHours))))
        UpperHours = Convert.ToSingle(Decimal.Subtract(My.Forms.MainForm.Config.CloseHour, (Decimal.Add(My.Forms.MainForm.Config.ZoneHours, My.Forms.MainForm.Config.DaylightHours))))
        ' TotalHours keeps fractions, so 09:30 is 9.5.
        If TimeOfDay.TotalHours < LowerHours Then
            Status = StringResources.LookupString(1014494772)
        ElseIf TimeOfDay.TotalHours > LowerHours AndAlso TimeOfDay.TotalHours < UpperHours Then
            Status = StringResources.LookupString(1014497151)
        Else
            Status = StringResources.LookupString(1014494780)
        End If
    End Sub
    Friend Function IsWeekend() As Boolean
        Dim objDayOfWeek As DayOfWeek = My.Forms.MainForm.Config.CurrentDate.DayOfWeek
        ' Sunday is 0 and Saturday is 6, so only Monday to Friday (1 to 5) return False.
        If objDayOfWeek > DayOfWeek.Sunday AndAlso objDayOfWeek < DayOfWeek.Saturday Then
            Return False
        End If
        Return True
    End Function
End Class
