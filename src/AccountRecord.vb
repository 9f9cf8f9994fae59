''' <summary>
''' record of an account with its amounts and dates
''' </summary>
Friend NotInheritable Class AccountRecord
    Friend Code As String
    Friend Name As String
    Friend StartDate As DateTime
    ''' <summary>
    ''' An empty Floor, Ceiling or Limit string is stored as -1 by both constructors, so a supplied
    ''' -1 cannot be told apart from a missing value.
    ''' </summary>
    Friend Floor As Decimal
    Friend Ceiling As Decimal
    Friend Limit As Decimal
    Friend Total As Decimal
    Friend Paid As Decimal
    Friend Adjustment As Decimal
    Friend Category As String
    Friend Reference As String
    Friend Note As String
    ''' <summary>
    ''' OpenDate, CloseDate, ReviewDate and ExpiryDate are only set from non-empty text, so an empty
    ''' one keeps the default Date of 1 January 0001.
    ''' </summary>
    Friend OpenDate As Date
    Friend CloseDate As Date
    Friend Owner As String
    Friend ReviewDate As Date
    Friend ExpiryDate As Date
    Friend Detail As String
    Friend Status As String
    Friend PercentPaid As Single

    ''' <summary>
    ''' Builds the record from text, converting each field by Visual Basic's implicit conversion
    ''' under the current culture, so text that does not convert throws InvalidCastException.
    ''' StartDate, Total, Paid and Adjustment have no empty check, so empty text for any of them
    ''' throws.
    ''' </summary>
    Friend Sub New(ByVal sCode As String, ByVal sName As String, ByVal sStartDate As String, ByVal sFloor As String, ByVal sCeiling As String, _
            ByVal sLimit As String, ByVal sTotal As String, ByVal sPaid As String, ByVal sAdjustment As String, ByVal sCategory As String, _
            ByVal sReference As String, ByVal sNote As String, ByVal sOpenDate As String, ByVal sCloseDate As String, ByVal sOwner As String, _
            ByVal sReviewDate As String, ByVal sExpiryDate As String, ByVal sDetail As String, ByVal sStatus As String)
        Code = sCode
        Name = sName
        ' StartDate is declared DateTime and the other dates Date; in Visual Basic these are the
        ' same type, so both take the same conversion.
        StartDate = sStartDate
        If sFloor <> String.Empty Then
            Floor = sFloor
        Else
            Floor = -1
        End If
        If sCeiling <> String.Empty Then
            Ceiling = sCeiling
        Else
            Ceiling = -1
        End If
        If sLimit <> String.Empty Then
            Limit = sLimit
        Else
            Limit = -1
        End If
        If sOpenDate <> String.Empty Then
            OpenDate = sOpenDate
        End If
        If sCloseDate <> String.Empty Then
            CloseDate = sCloseDate
        End If
        If sReviewDate <> String.Empty Then
            ReviewDate = sReviewDate
        End If
        If sExpiryDate <> String.Empty Then
            ExpiryDate = sExpiryDate
        End If
        ' An empty Status leaves the field Nothing rather than an empty string.
        If sStatus <> String.Empty Then
            Status = sStatus
        End If
        Total = sTotal
        Paid = sPaid
        Adjustment = sAdjustment
        Category = sCategory
        Reference = sReference
        Note = sNote
        Owner = sOwner
        Detail = sDetail
        ' A total of zero or less is divided as 1, and Total keeps its own value.
        Dim divisor As Decimal = Total
        If divisor <= 0 Then
            divisor = 1
        End If
        ' Gives Paid as a percentage of Total. Paid 250 of Total 1000 gives 25. With Total -200
        ' the divisor becomes 1, so Paid 30 gives 3000. The Decimal result is narrowed to Single.
        PercentPaid = Paid / divisor * 100
    End Sub

    ''' <summary>
    ''' Parses every field exactly as the first constructor does. PercentPaid, though, is taken from
    ''' the caller's text instead of being computed, so it is not checked against Paid and Total.
    ''' </summary>
    Friend Sub New(ByVal sCode As String, ByVal sName As String, ByVal sStartDate As String, ByVal sFloor As String, ByVal sCeiling As String, _
            ByVal sLimit As String, ByVal sTotal As String, ByVal sPaid As String, ByVal sAdjustment As String, ByVal sCategory As String, _
            ByVal sReference As String, ByVal sNote As String, ByVal sOpenDate As String, ByVal sCloseDate As String, ByVal sOwner As String, _
            ByVal sReviewDate As String, ByVal sExpiryDate As String, ByVal sDetail As String, ByVal sStatus As String, ByVal sPercentPaid As String)
        Code = sCode
        Name = sName
        StartDate = sStartDate
        If sFloor <> String.Empty Then
            Floor = sFloor
        Else
            Floor = -1
        End If
        If sCeiling <> String.Empty Then
            Ceiling = sCeiling
        Else
            Ceiling = -1
        End If
        If sLimit <> String.Empty Then
            Limit = sLimit
        Else
            Limit = -1
        End If
        If sOpenDate <> String.Empty Then
            OpenDate = sOpenDate
        End If
        If sCloseDate <> String.Empty Then
            CloseDate = sCloseDate
        End If
        If sReviewDate <> String.Empty Then
            ReviewDate = sReviewDate
        End If
        If sExpiryDate <> String.Empty Then
            ExpiryDate = sExpiryDate
        End If
        If sStatus <> String.Empty Then
            Status = sStatus
        End If
        Total = sTotal
        Paid = sPaid
        Adjustment = sAdjustment
        Category = sCategory
        Reference = sReference
        Note = sNote
        Owner = sOwner
        Detail = sDetail
        ' Empty or non-numeric text here throws InvalidCastException, the same as for Total and
        ' Paid.
        PercentPaid = sPercentPaid
    End Sub
End Class
