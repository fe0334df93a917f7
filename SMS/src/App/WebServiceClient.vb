' Builds HTTP GET requests to an SMS gateway from named field values and hands back the reply
' body. Each public function fills two index-aligned arrays, one of resource-string keys and one
' of caller values, then chooses a resource-string path. It passes all of these to SendRequest,
' which encodes the values into a query string, appends it to the address in the PasarelaSms
' setting and reads the response. The text comes back through a ByRef parameter, and the Boolean
' tells whether a request was sent.
Imports SMS
Imports System.IO
Imports System.Net
Imports System.Web

Namespace Global.App
Module WebServiceClient
    ''' <summary>
    ''' Keys and values must share each index, because SendRequest pairs them by position. The first
    ''' three keys are the same resource strings used by the four-field and two-field requests.
    ''' </summary>
    Function RequestWithFiveFields(firstValue As String, secondValue As String, thirdValue As String, fourthValue As String, fifthValue As String, ByRef responseText As String) As Boolean
        Dim keys(4) As String
        Dim values(4) As String
        keys(0) = ResourceStrings.ReadString(29694)
        values(0) = firstValue
        keys(1) = ResourceStrings.ReadString(29711)
        values(1) = secondValue
        keys(2) = ResourceStrings.ReadString(29728)
        values(2) = thirdValue
        keys(3) = ResourceStrings.ReadString(29753)
        values(3) = fourthValue
        keys(4) = ResourceStrings.ReadString(29778)
        values(4) = fifthValue
        Return SendRequest(ResourceStrings.ReadString(29797), keys, values,
                                                 responseText)
    End Function
    ''' <summary>
    ''' Uses the same first three pairs as the five-field request, but with a different fourth key
    ''' and a different path.
    ''' </summary>
    Function RequestWithFourFields(firstValue As String, secondValue As String, thirdValue As String, otherValue As String, ByRef responseText As String) As Boolean
        Dim keys(3) As String
        Dim values(3) As String
        keys(0) = ResourceStrings.ReadString(29694)
        values(0) = firstValue
        keys(1) = ResourceStrings.ReadString(29711)
        values(1) = secondValue
        keys(2) = ResourceStrings.ReadString(29728)
        values(2) = thirdValue
        keys(3) = ResourceStrings.ReadString(29914)
        values(3) = otherValue
        Return SendRequest(ResourceStrings.ReadString(29927), keys,
                                                 values, responseText)
    End Function
    ''' <summary>
    ''' Despite their names, thirdValue and fourthValue fill slots 0 and 1, so they go out under the
    ''' first two shared keys.
    ''' </summary>
    Function RequestWithTwoFields(thirdValue As String, fourthValue As String, ByRef responseText As String) As Boolean
        Dim keys(1) As String
        Dim values(1) As String
        keys(0) = ResourceStrings.ReadString(29694)
        values(0) = thirdValue
        keys(1) = ResourceStrings.ReadString(29711)
        values(1) = fourthValue
        Return SendRequest(ResourceStrings.ReadString(30044), keys, values,
                                                 responseText)
    End Function
    ''' <summary>
    ''' Starts with four required pairs and appends each optional value only when it is non-empty,
    ''' so absent fields are left out of the query instead of being sent blank. Len returns 0 for
    ''' Nothing, so Nothing also counts as absent.
    ''' </summary>
    Function RequestWithOptionalFields(firstValue As String, secondValue As String, requiredValue3 As String, requiredValue4 As String, optionalValue1 As String, optionalValue2 As String, optionalValue3 As String, optionalValue4 As String, optionalValue5 As String, ByRef responseText As String) As Boolean
        Dim lastIndex As Integer = 3
        Dim keys(3) As String
        Dim values(3) As String
        keys(0) = ResourceStrings.ReadString(29694)
        values(0) = firstValue
        keys(1) = ResourceStrings.ReadString(29711)
        values(1) = secondValue
        keys(2) = ResourceStrings.ReadString(11858)
        values(2) = requiredValue3
        keys(3) = ResourceStrings.ReadString(30161)
        values(3) = requiredValue4
        ' The first optional value is also dropped when it is longer than 11 characters; a
        ' 12-character value is omitted entirely, not truncated.
        If Len(optionalValue1) > 0 And Len(optionalValue1) <= 11 Then
            ' Each accepted optional value grows both arrays by one with ReDim Preserve, which
            ' keeps earlier pairs and their alignment. With all five present, lastIndex ends at 8,
            ' giving nine pairs.
            lastIndex = lastIndex + 1
            ReDim Preserve keys(lastIndex)
            ReDim Preserve values(lastIndex)
            keys(lastIndex) = ResourceStrings.ReadString(30176)
            values(lastIndex) = optionalValue1
        End If
        If Len(optionalValue2) > 0 Then
            lastIndex = lastIndex + 1
            ReDim Preserve keys(lastIndex)
            ReDim Preserve values(lastIndex)
            keys(lastIndex) = ResourceStrings.ReadString(30195)
            values(lastIndex) = optionalValue2
        End If
        If Len(optionalValue3) > 0 Then
            lastIndex = lastIndex + 1
            ReDim Preserve keys(lastIndex)
            ReDim Preserve values(lastIndex)
            keys(lastIndex) = ResourceStrings.ReadString(30212)
            values(lastIndex) = optionalValue3
        End If
        If Len(optionalValue4) > 0 Then
            lastIndex = lastIndex + 1
            ReDim Preserve keys(lastIndex)
            ReDim Preserve values(lastIndex)
            keys(lastIndex) = ResourceStrings.ReadString(5040)
            values(lastIndex) = optionalValue4
        End If
        If Len(optionalValue5) > 0 Then
            lastIndex = lastIndex + 1
            ReDim Preserve keys(lastIndex)
            ReDim Preserve values(lastIndex)
            keys(lastIndex) = ResourceStrings.ReadString(30221)
            values(lastIndex) = optionalValue5
        End If
        Return SendRequest(ResourceStrings.ReadString(30232), keys, values,
                                                 responseText)
    End Function

    ''' <summary>
    ''' Returns False without sending anything when keys is empty; otherwise it returns True once
    ''' the body has been read. Errors from GetResponse or the stream are not caught here, so they
    ''' reach the caller as exceptions and responseText keeps its previous value.
    ''' </summary>
    Private Function SendRequest(path As String, keys() _
        As String, values() As String, ByRef responseText As String) _
        As Boolean
        Dim result As Boolean = False
        If keys.Length > 0 Then
            Dim query As String = ""
            ' Each pair becomes key, a separator string, then the URL-encoded value, and a second
            ' separator is placed between pairs but not after the last. Keys are not encoded. For
            ' example, values "a b" and "c" yield key1, sep, a+b, sep2, key2, sep, c.
            For index As Long = 0 To keys.Length - 1
                query = query & keys(index) _
                    & ResourceStrings.ReadString(30329) & HttpUtility.UrlEncode(values(index))
                If index < keys.Length - 1 Then query = _
                    query & ResourceStrings.ReadString(30332)
            Next
            ' The path follows the gateway's address, and the query is appended straight to the path,
            ' so the two must already end with whatever comes before the query.
            Dim url As String = SMS.My.Settings.PasarelaSms & path & query
            Dim request As WebRequest = WebRequest.Create(url)
            ' The Using blocks close the reader and the response even if reading throws.
            Using response As WebResponse = request.GetResponse()
                Using reader As New StreamReader(response.GetResponseStream())
                    Dim body As String = reader.ReadToEnd()
                    responseText = body
                    result = True
                End Using
            End Using
        End If
        Return result
    End Function
End Module
End Namespace
