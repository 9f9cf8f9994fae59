' Builds the portfolio list from the configured portfolio string. It then adds one portfolio
' holding every configured security, followed by three portfolios that split the securities by
' their position in SD_SecurityList. Each portfolio is an SD_Portf whose items are security
' symbols, and portfItems looks one up by symbol.
Imports System.Collections

Public Class SD_PortfList

    Public Sub New()
        Dim portfArray() As String = Split(My.Forms.MainForm.Config.sd_port, "#")
        ' Drops the last piece that Split returns. For example, "a|b|c|d#" splits into "a|b|c|d"
        ' and a trailing empty string, and only the first is kept. An empty setting leaves no
        ' pieces at all.
        ReDim Preserve portfArray(portfArray.Length - 2)
        For Each itemArray As String In portfArray
            Dim tmpPortf As New SD_Portf
            Dim idx As Short
            ' Fields are read by position: symbol, name, description, server, then any number of
            ' item symbols. A record with fewer than four fields raises an index error.
            Dim aux0() As String = Split(itemArray, "|")

            tmpPortf.symbol = aux0(0)
            tmpPortf.name = aux0(1)
            tmpPortf.description = aux0(2)
            tmpPortf.server = aux0(3)
            For idx = 4 To aux0.Length - 1
                tmpPortf.items.Add(aux0(idx))
            Next
            portfList.Add(tmpPortf)
        Next

        Dim tmpPortfEtf As New SD_Portf
        If My.Forms.MainForm.Config.Culture.TwoLetterISOLanguageName = "pt" Then
            tmpPortfEtf.symbol = "revas"
            tmpPortfEtf.name = "Revas"
            tmpPortfEtf.description = "Securities-Related Asset Classes"
            tmpPortfEtf.server = "sundays"
        Else
            tmpPortfEtf.symbol = "revas"
            tmpPortfEtf.name = "Revas"
            tmpPortfEtf.description = "Securities-Related Asset Classes"
            tmpPortfEtf.server = "sundays"
        End If
        ' The order of secList decides which ranking bucket below each security falls into.
        Dim sdTmp As New SD_SecurityList
        For Each s As SD_Security In sdTmp.secList
            tmpPortfEtf.items.Add(s.symbol)
        Next
        portfList.Add(tmpPortfEtf)

        Dim tmpPortfAll0 As New SD_Portf
        tmpPortfAll0.symbol = "All 0"
        tmpPortfAll0.name = "All 0"
        tmpPortfAll0.description = "Ranking 0 to 254"
        tmpPortfAll0.server = "sundays"
        Dim i As Integer
        ' The buckets cover indices 0 to 254 (255 symbols), 255 to 509 (255 symbols) and 510 to
        ' 765 (256 symbols). The bounds check skips indices past the end, so with 300 securities
        ' "All 0" gets 255, "All255" gets 45 and "All510" stays empty. Securities after index 765
        ' land in no bucket.
        For i = 0 To 254
            If i < sdTmp.secList.Count Then
                tmpPortfAll0.items.Add(sdTmp.secList(i).symbol)
            End If
        Next
        portfList.Add(tmpPortfAll0)

        Dim tmpPortfAll255 As New SD_Portf
        tmpPortfAll255.symbol = "All255"
        tmpPortfAll255.name = "All255"
        tmpPortfAll255.description = "Ranking 255 to 509"
        tmpPortfAll255.server = "sundays"
        For i = 255 To 509
            If i < sdTmp.secList.Count Then
                tmpPortfAll255.items.Add(sdTmp.secList(i).symbol)
            End If
        Next
        portfList.Add(tmpPortfAll255)

        Dim tmpPortfAll510 As New SD_Portf
        tmpPortfAll510.symbol = "All510"
        tmpPortfAll510.name = "All510"
        tmpPortfAll510.description = "Ranking 510 to 765"
        tmpPortfAll510.server = "sundays"
        For i = 510 To 765
            If i < sdTmp.secList.Count Then
                tmpPortfAll510.items.Add(sdTmp.secList(i).symbol)
            End If
        Next
        portfList.Add(tmpPortfAll510)
    End Sub

    Public portfList As New ArrayList

    ''' <summary>
    ''' Matches symbols case-insensitively and returns the items of the first match, or Nothing if
    ''' none matches.
    ''' </summary>
    Public ReadOnly Property portfItems(ByVal _symbol As String) As ArrayList
        Get
            For i As Integer = 0 To portfList.Count - 1
                If portfList(i).symbol.ToUpper = _symbol.ToUpper Then
                    Return portfList(i).items
                End If
            Next
            Return Nothing

        End Get
    End Property
End Class
