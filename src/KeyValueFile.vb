Imports System.IO
''' <summary>
''' The whole file is held as one string, and edits stay in memory until Save.
''' </summary>
Friend NotInheritable Class KeyValueFile
    Private pathname As String
    Private contents As String
    ''' <summary>
    ''' This is set to 1 only after a successful read, and every other member throws while it is 0.
    ''' </summary>
    Private isInit As Long = 0
    ''' <summary>
    ''' 파일 객체 생성 및 설정파일로드
    ''' </summary>
    ''' <param name="fn"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal fn As String)
        Dim fs As FileStream
        Try
            pathname = fn
            ' OpenOrCreate makes a missing file empty, so contents starts as an empty string.
            fs = New FileStream(Me.pathname, FileMode.OpenOrCreate)
            Dim sr As StreamReader = New StreamReader(fs)
            contents = sr.ReadToEnd
            contents = Replace(contents, StringResources.LookupString(1014484596), String.Empty)
            contents = Replace(contents, StringResources.LookupString(1014484588), String.Empty)
            Me.isInit = 1
        Catch e As Exception
            ' A failure shows a message box instead of throwing, which leaves the object
            ' uninitialised.
            MsgBox(StringResources.LookupString(1014483816) & e.Message)
        Finally
            If fs IsNot Nothing Then
                fs.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' 메모리에서 Setting 객체 제거
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Release()
        Me.pathname = Nothing
        Me.contents = Nothing
        Me.Finalize()
    End Sub
    ''' <summary>
    ''' 키값과 데이터 입력
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <param name="strData"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' 키값이 없을경우 리턴 1, 이때 새로 생성
    ''' 키값이 있을 경우 리턴 1, 이때 Replace
    ''' </remarks>
    Public Function Update(ByVal strName As String, ByVal strData As String) As Integer
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483716))
        End If
        Dim strFind As Integer
        If Me.contents Is Nothing Then
            strFind = -1
        Else
            ' strName is matched with the separator after it, as GetValue reads it, so a value or a
            ' longer key that only starts with strName is passed over; the first hit wins.
            strFind = Me.contents.IndexOf(strName + StringResources.LookupString(1014483741))
        End If
        Dim startNum As Integer
        If strFind < 0 Then '새로 생성
            Me.contents = Me.contents + strName + StringResources.LookupString(1014483741) + strData + StringResources.LookupString(1014484171)
            Return 1
        Else
            ' The +1 skips one character after the first separator that follows the name; e.g.
            ' name at 10 with the separator 4 later gives 15.
            startNum = strFind + Me.contents.Substring(strFind).IndexOf(StringResources.LookupString(1014483741)) + 1
            ' This removes the old value up to the terminator and keeps the terminator, so an
            ' entry without one makes Remove throw.
            Me.contents = Me.contents.Remove(startNum, Me.contents.Substring(startNum).IndexOf(StringResources.LookupString(1014484171)))
            Me.contents = Me.contents.Insert(startNum, strData)
            Return 1
        End If
    End Function
    ''' <summary>
    ''' strData 추가
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Manual을 컨트롤 Append 함수대신 쓸수 있도록 함
    ''' </remarks>
    Public Function Append(ByVal strData As String) As Integer
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483716))
        End If
        ' The constructor strips this trailing string on the next load.
        Me.contents = Me.contents + strData + StringResources.LookupString(1014484596)
        Return 1
    End Function
    ''' <summary>
    ''' 데이터 읽기
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RequireValue(ByVal strName As String) As String
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483749))
        End If
        ' Unlike GetValue, a missing key throws here rather than returning empty.
        If Me.contents.IndexOf(strName + StringResources.LookupString(1014483741)) < 0 Then
            Throw New Exception(StringResources.LookupString(1014483775))
        Else
            ' For key "abc" at 5, the separator is at 8, so the value starts at 9.
            Dim sPos As Integer = Me.contents.IndexOf(strName + StringResources.LookupString(1014483741)) + Me.contents.Substring(Me.contents.IndexOf(strName + StringResources.LookupString(1014483741))).IndexOf(StringResources.LookupString(1014483741)) + 1
            Dim ReturnStr As String = Me.contents.Substring(sPos, Me.contents.Substring(sPos).IndexOf(StringResources.LookupString(1014484171)))
            Return ReturnStr
        End If
    End Function
    ''' <summary>
    ''' Return Splited Line
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetEntries() As String()
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483749))
        End If
        Try
            ' A trailing terminator yields a final empty element.
            Return Split(Me.contents, StringResources.LookupString(1014484171))
        Catch e As Exception
            Throw New Exception(StringResources.LookupString(1014483668))
        End Try
    End Function
    ''' <summary>
    ''' 해당 이름 데이터 리턴 (없으면 빈 문자열)
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetValue(ByVal strName As String) As String
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483698))
        End If
        If Me.contents.IndexOf(strName + StringResources.LookupString(1014483741)) < 0 Then
            Return String.Empty
        Else
            Dim chStart As Integer = Me.contents.IndexOf(strName + StringResources.LookupString(1014483741)) + Me.contents.Substring(Me.contents.IndexOf(strName + StringResources.LookupString(1014483741))).IndexOf(StringResources.LookupString(1014483741)) + 1
            Dim chEnd As String = Me.contents.Substring(chStart, Me.contents.Substring(chStart).IndexOf(StringResources.LookupString(1014484171)))
            Return chEnd
        End If
    End Function
    ''' <summary>
    ''' strName 을 구해서 삭제
    ''' </summary>
    ''' <param name="StrName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function RemoveKey(ByVal StrName As String) As Integer
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483749))
        End If
        Dim chStart As Integer = Me.contents.IndexOf(StrName + StringResources.LookupString(1014483741))
        If chStart < 0 Then
            Throw New Exception(StringResources.LookupString(1014483775))
        End If
        Dim chEnd As Integer = Me.contents.Substring(chStart).IndexOf(StringResources.LookupString(1014484171))
        ' The +1 also deletes the terminator, starting from the first occurrence of the name with
        ' its separator.
        Me.contents = Me.contents.Remove(chStart, chEnd + 1)
        Return 1
    End Function
    ''' <summary>
    ''' Clear File
    ''' </summary>
    ''' <returns>1</returns>
    ''' <remarks></remarks>
    Public Function Clear() As Integer
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483749))
        End If
        ' The file on disk stays unchanged until Save.
        Me.contents = String.Empty
        Return 1
    End Function
    ''' <summary>
    ''' 들어있는 내용을 파일로 Write
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Save() As Integer
        If Me.isInit = 0 Then
            Throw New Exception(StringResources.LookupString(1014483592))
        End If
        Dim intReturnCode As Integer = 0
        Dim fs As FileStream
        Dim sw As StreamWriter
        Try
            ' Create truncates the existing file; the method returns 1 only if the write
            ' completes.
            fs = New FileStream(Me.pathname, FileMode.Create)
            sw = New StreamWriter(fs)
            sw.Write(contents)
            intReturnCode = 1
        Catch e As Exception
            MsgBox(e.Message)
        Finally
            If fs IsNot Nothing Then
                sw.Close()
                fs.Close()
            End If
        End Try
        Return intReturnCode
    End Function
End Class
