''' <summary>
''' Parses the configured security string into SD_Security objects and keeps them in secList in
''' config order, then looks them up by symbol. Records are split on "#" with the last piece
''' dropped, then split on "|" into fifteen positional fields, and a record with fewer fields raises
''' an index error. A start date of "NULL" becomes 1/1/1980 before CDate, which parses under the
''' current culture. Security and SecurityIndex compare symbols case-insensitively and return the
''' first match; Security gives Nothing when nothing matches.
''' </summary>
Public Class SD_SecurityList
    Public secList As New ArrayList

    Public Sub New()

        Dim securityArray() As String = Split(My.Forms.MainForm.Config.sd_Security, "#")
        ReDim Preserve securityArray(securityArray.Length - 2)
        For Each itemArray As String In securityArray
            Dim tmpItem As New SD_Security
            Dim aux0() As String = Split(itemArray, "|")
            tmpItem.symbol = aux0(0)
            tmpItem.name = aux0(1)
            tmpItem.description = aux0(2)
            tmpItem.type = aux0(3)
            tmpItem.exchange = aux0(4)
            tmpItem.currency = aux0(5)
            If aux0(6) = "NULL" Then
                aux0(6) = "1/1/1980"
            End If
            tmpItem.startDate = CDate(aux0(6))
            tmpItem.marketType = aux0(7)
            tmpItem.ISIN = aux0(8)
            tmpItem.server = aux0(9)
            tmpItem.sector = aux0(10)
            tmpItem.industry = aux0(11)
            tmpItem.segment = aux0(12)
            tmpItem.website = aux0(13)
            tmpItem.yahooSymbol = aux0(14)

            secList.Add(tmpItem)
        Next

    End Sub
    
    Public ReadOnly Property Security(ByVal _symbol As String) As SD_Security
        Get
            For i As Integer = 0 To secList.Count - 1
                If secList(i).symbol.ToUpper = _symbol.ToUpper Then
                    Return secList.Item(i)

                End If
            Next
            Return Nothing
        End Get
    End Property
    ReadOnly Property SecurityIndex(ByVal _symbol As String) As Integer
        Get


            For i As Integer = 0 To secList.Count - 1
                If secList(i).symbol.ToUpper = _symbol.ToUpper Then
                    Return i
                End If
            Next

            ' A miss returns -1, which no security has.
            Return -1
        End Get
    End Property

End Class
