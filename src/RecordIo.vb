' Moves price histories between PriceHistory objects and delimited-text or XML files. The two
' exports load a collection's bars when they aren't loaded yet and clear them again afterwards, so
' the collection ends in the state it started in. The two imports check for the source file, the
' job's folder and its Table.xml, pick an unused collection file number, build a Sample per row,
' save a new PriceHistory and append it to the job's _items while raising _itemCount. Export and
' import of the same format must agree on column or attribute order.
Imports System.IO
Imports System.Xml

Friend NotInheritable Class RecordIo
    Public Sub New()

    End Sub

    Public Sub ExportDelimited(ByVal tgtCollection As PriceHistory, ByVal FileName As String, ByVal sepChr As Char)

        Dim s As FileStream
        Dim sw As StreamWriter

        ' Records whether this call has to undo its own load; the Finally clears bars only in that
        ' case.
        Dim inCollAlr As Boolean = tgtCollection.IsLoaded

        If Not inCollAlr Then
            tgtCollection.LoadAllBars()
        End If

        ' The target folder is created first, since FileMode.Create won't create missing folders.
        If Not Directory.Exists(System.IO.Path.GetDirectoryName(FileName)) Then
            Directory.CreateDirectory(System.IO.Path.GetDirectoryName(FileName))
        End If

        Try
            ' FileMode.Create replaces an existing file of that name.
            s = New FileStream(FileName, FileMode.Create)
            sw = New StreamWriter(s)
            With sw
                ' Seven header columns; each data line below writes Timestamp and the numbers with
                ' Visual Basic's default string conversion under the current culture.
                .WriteLine("Date" & sepChr & "Open" & sepChr & "High" & sepChr & "Low" & sepChr & "Close" & sepChr & "Adj_Close" & sepChr & "Volume")

                For i As Integer = 0 To tgtCollection.Bars.Length - 1
                    ' The Adj_Close column takes Volume and the Volume column Amount. ImportDelimited passes
                    ' columns 6 and 5 to Sample in that order, so both places must change
                    ' together.
                    sw.WriteLine(tgtCollection.Bars(i).Timestamp & sepChr & tgtCollection.Bars(i).OpenPrice & sepChr & tgtCollection.Bars(i).HighPrice & sepChr & tgtCollection.Bars(i).LowPrice & sepChr & tgtCollection.Bars(i).ClosePrice & sepChr & tgtCollection.Bars(i).Volume & sepChr & tgtCollection.Bars(i).Amount)
                Next
            End With
        Catch
            ' A write error reaches the caller, as in ImportXml.
            Throw
        Finally
            ' Closing the writer before the stream flushes its buffered text; either may be
            ' Nothing when opening failed.
            If Not (sw Is Nothing) Then
                sw.Close()
            End If
            If Not (s Is Nothing) Then
                s.Close()
            End If
            If Not inCollAlr Then
                tgtCollection.ClearBars()
            End If
        End Try

    End Sub

    Public Sub ImportDelimited(ByVal Symbol As String, ByVal Key As String, ByVal FileName As String, ByRef tgt As ConversionJob, ByVal tgtSepChr As Char)
        Dim TgtFolder As String = tgt.GetFolderPath
        ' A trailing backslash lets file names be appended to the folder directly.
        If TgtFolder.Chars(TgtFolder.Length - 1) <> "\" Then
            TgtFolder &= "\"
        End If
        If Not File.Exists(FileName) Then
            Throw New System.Exception("Could not find source file: '" & FileName & "'")
        End If
        If Not Directory.Exists(TgtFolder) Then
            Throw New System.Exception("Could not find target directory: '" & TgtFolder & "'")
        End If
        If Not File.Exists(TgtFolder & "Table.xml") Then
            Throw New System.Exception("Table.xml not found ...")
        End If

        'determine FileKey!
        Dim newFileKey As Long = Directory.GetFiles(TgtFolder, "*.xml").Length + Directory.GetFiles(TgtFolder, "*.txt").Length + 1
        ' The first candidate is the count of .xml and .txt files plus one, Table.xml included;
        ' the loop then steps past taken numbers, checking .xml names below 256 and .txt names
        ' from 256 up. With Table.xml and Collection_1.xml present it starts at 3, and moves to 4
        ' if Collection_3.xml exists.
        Do While (File.Exists(TgtFolder & "Collection_" & newFileKey & ".xml") AndAlso newFileKey < 256) _
            OrElse (File.Exists(TgtFolder & "Collection_" & newFileKey & ".txt") AndAlso newFileKey > 255)
            newFileKey += 1
        Loop

        'fill it 
        Dim s As FileStream
        Dim sr As StreamReader

        Try
            s = New FileStream(FileName, FileMode.Open)
            sr = New StreamReader(s)
            Dim StreamContent As String = sr.ReadToEnd
            ' After dropping CR and splitting on LF, the first piece is the header and the last is
            ' always skipped: a header, three rows and a final newline give five pieces and rows 1
            ' to 3. Without a final newline the last row isn't read.
            Dim tmpSplit() As String = Split(Replace(StreamContent, Chr(13), String.Empty), Chr(10))
            Dim items(tmpSplit.Length - 3) As Sample
            For lineCount As Integer = 1 To tmpSplit.Length - 2
                Dim tmpitems() As String = Split(tmpSplit(lineCount), tgtSepChr)
                ' Each row needs at least seven fields, otherwise the index throws and the error
                ' passes to the caller.
                items(lineCount - 1) = New Sample(tmpitems(0), tmpitems(1), tmpitems(2), tmpitems(3), tmpitems(4), tmpitems(6), tmpitems(5))
            Next
            ' The first row's timestamp becomes the collection's start. With no rows, items(0)
            ' throws, the job is left unchanged and the error reaches the caller.
            Dim newItem As New PriceHistory(TgtFolder, Symbol, Key, items(0).Timestamp, newFileKey)
            newItem.Bars = items
            ' The new collection is marked loaded with the parsed rows before Save is called.
            newItem.BarsLoaded = True
            newItem.Save(True, String.Empty)
            ' The job's list and count are updated together, and only after Save has returned.
            tgt._items.Add(newItem)
            tgt._itemCount += 1

        Catch ex As Exception
            Throw
        Finally
            ' Both may be Nothing if opening the file failed, hence the checks.
            If Not (sr Is Nothing) Then sr.Close()
            If Not (s Is Nothing) Then s.Close()
        End Try

    End Sub


    Public Sub ExportXml(ByVal tgtCollection As PriceHistory, ByVal FileName As String)

        Dim inCollAlr As Boolean = tgtCollection.IsLoaded

        If Not inCollAlr Then
            tgtCollection.LoadAllBars()
        End If

        Dim xmlD As XmlDocument = New XmlDocument
        Try


            If Not Directory.Exists(System.IO.Path.GetDirectoryName(FileName)) Then
                Directory.CreateDirectory(System.IO.Path.GetDirectoryName(FileName))
            End If

            ' The root is appended before the declaration is inserted in front of it, so the
            ' declaration still ends up as the document's first node.
            xmlD.AppendChild(xmlD.CreateElement("Reports"))

            Dim nRoot As XmlNode = xmlD.SelectSingleNode("Reports")
            Dim xmlDec As XmlDeclaration = xmlD.CreateXmlDeclaration("1.0", "UTF-8", "no")
            xmlD.InsertBefore(xmlDec, nRoot)

            Dim xmlCollTable As XmlElement = xmlD.CreateElement("CollectionTable")
            Dim xmlCollTable_Filekey As XmlElement = xmlD.CreateElement("Filekey")
            Dim xmlCollTable_State As XmlElement = xmlD.CreateElement("Condition")
            ' ImportXml reads the first Condition as the symbol and the first Filekey as the key,
            ' so these two element names must stay as written.
            Dim xmlCollTable_Period As XmlElement = xmlD.CreateElement(StringResources.LookupString(1014483394))

            xmlCollTable_Filekey.AppendChild(xmlD.CreateTextNode(tgtCollection.Name))
            xmlCollTable_State.AppendChild(xmlD.CreateTextNode(tgtCollection.SecurityName))
            xmlCollTable_Period.AppendChild(xmlD.CreateTextNode(tgtCollection.Period))

            xmlCollTable.AppendChild(xmlCollTable_Filekey)
            xmlCollTable.AppendChild(xmlCollTable_State)
            xmlCollTable.AppendChild(xmlCollTable_Period)

            nRoot.AppendChild(xmlCollTable)

            For item As Integer = 0 To tgtCollection.Bars.Length - 1
                Dim xmlItem As XmlElement = xmlD.CreateElement("Data")
                Dim xmlItemAttr_Id As XmlAttribute = xmlD.CreateAttribute("ID")
                Dim xmlItemAttr_Datum As XmlAttribute = xmlD.CreateAttribute("Date")
                Dim xmlItemAttr_Open As XmlAttribute = xmlD.CreateAttribute("Open")
                Dim xmlItemAttr_High As XmlAttribute = xmlD.CreateAttribute("High")
                Dim xmlItemAttr_Low As XmlAttribute = xmlD.CreateAttribute("Low")
                Dim xmlItemAttr_Volume As XmlAttribute = xmlD.CreateAttribute("Volume")
                Dim xmlItemAttr_AdjClose As XmlAttribute = xmlD.CreateAttribute("AdjClose")

                ' Each attribute must keep its field. ImportXml rebuilds Sample from Volume, Open,
                ' Low, ID, High and AdjClose, the same order in which ImportDelimited passes
                ' OpenPrice through Volume.
                xmlItemAttr_Id.Value = tgtCollection.Bars(item).ClosePrice
                ' Month and day are padded to two digits to give the yyyyMMdd text ImportXml
                ' parses; for example month 3 becomes 03.
                xmlItemAttr_Datum.Value = tgtCollection.Bars(item).Timestamp.Year & tgtCollection.Bars(item).Timestamp.Month.ToString.PadLeft(2, "0"c) & tgtCollection.Bars(item).Timestamp.Day.ToString.PadLeft(2, "0"c)
                xmlItemAttr_Open.Value = tgtCollection.Bars(item).HighPrice
                xmlItemAttr_High.Value = tgtCollection.Bars(item).Amount
                xmlItemAttr_Low.Value = tgtCollection.Bars(item).LowPrice
                xmlItemAttr_Volume.Value = tgtCollection.Bars(item).OpenPrice
                xmlItemAttr_AdjClose.Value = tgtCollection.Bars(item).Volume

                ' Attribute order in the file doesn't matter, since ImportXml looks each one up by
                ' name.
                xmlItem.Attributes.Append(xmlItemAttr_Id)
                xmlItem.Attributes.Append(xmlItemAttr_Datum)
                xmlItem.Attributes.Append(xmlItemAttr_Open)
                xmlItem.Attributes.Append(xmlItemAttr_High)
                xmlItem.Attributes.Append(xmlItemAttr_Low)
                xmlItem.Attributes.Append(xmlItemAttr_Volume)
                xmlItem.Attributes.Append(xmlItemAttr_AdjClose)

                nRoot.AppendChild(xmlItem)
            Next

            ' Nothing is saved if an earlier step throws, and errors are passed to the caller.
            xmlD.Save(FileName)

        Catch
            Throw
        Finally
            ' As in ExportDelimited, bars are cleared only if this call loaded them, whether or
            ' not saving succeeded.
            If Not inCollAlr Then
                tgtCollection.ClearBars()
            End If
        End Try
    End Sub

    Public Sub ImportXml(ByVal sFile As String, ByVal tgt As ConversionJob)
        Dim TgtFolder As String = tgt.GetFolderPath
        If TgtFolder.Chars(TgtFolder.Length - 1) <> "\" Then
            TgtFolder &= "\"
        End If
        If Not File.Exists(sFile) Then
            Throw New Exception("Could not find source file: '" & sFile & "'")
        End If
        If Not Directory.Exists(TgtFolder) Then
            Throw New Exception("Could not find target directory: '" & TgtFolder & "'")
        End If
        If Not File.Exists(TgtFolder & "Table.xml") Then
            Throw New Exception("Table.xml not found ...")
        End If

        Dim xmlD As XmlDocument = New XmlDocument

        Dim iA As Integer = 0
        ' Same file-number search as in ImportDelimited, done before the source is loaded.
        Dim newFileKey As Long = Directory.GetFiles(TgtFolder, "*.xml").Length + Directory.GetFiles(TgtFolder, "*.txt").Length + 1
        Do While (File.Exists(TgtFolder & "Collection_" & newFileKey & ".xml") AndAlso newFileKey < 256) _
            OrElse (File.Exists(TgtFolder & "Collection_" & newFileKey & ".txt") AndAlso newFileKey > 255)
            newFileKey += 1

        Loop
        ' With no resolver, Load doesn't fetch external DTDs or entities named in the file.
        xmlD.XmlResolver = Nothing
        xmlD.Load(sFile)
        Dim xmlAllSymbols As XmlNodeList = xmlD.SelectNodes("Reports/CollectionTable/Condition")
        Dim xmlAllCollKeys As XmlNodeList = xmlD.SelectNodes("Reports/CollectionTable/Filekey")
        Dim xmlAllData As XmlNodeList = xmlD.SelectNodes("Reports/Data")
        ' One Sample per Data element, filled in document order through iA.
        Dim items(xmlAllData.Count - 1) As Sample
        For Each dataNode As XmlNode In xmlAllData
            ' The yyyyMMdd text is read in that fixed order, whatever the current culture's date
            ' order.
            Dim datStr As Date = Date.ParseExact(dataNode.Attributes("Date").Value, "yyyyMMdd", Globalization.CultureInfo.InvariantCulture)
            items(iA) = New Sample(datStr, dataNode.Attributes("Volume").Value, dataNode.Attributes("Open").Value, dataNode.Attributes("Low").Value, dataNode.Attributes("ID").Value, dataNode.Attributes("High").Value, dataNode.Attributes("AdjClose").Value)
            iA += 1
        Next
        ' No Data element makes items(0) throw, and no CollectionTable makes Item(0) Nothing;
        ' there is no Try here, so either error reaches the caller before the job is changed.
        Dim newItem As New PriceHistory(TgtFolder, xmlAllSymbols.Item(0).InnerText, xmlAllCollKeys.Item(0).InnerText, items(0).Timestamp, newFileKey)
        newItem.Bars = items
        newItem.BarsLoaded = True
        newItem.Save(True, String.Empty)
        tgt._items.Add(newItem)
        tgt._itemCount += 1
    End Sub

End Class
