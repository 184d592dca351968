' Helper functions for a web app's business layer: the current Windows user name and time, text
' truncation, a fixed gender list, a month count, and converters that turn form text into
' database-ready values. The converters return Object so that blank input or the "Please Select"
' placeholder comes back as Nothing rather than a typed default, since a Nullable with no value
' boxes to Nothing.
Imports Microsoft.VisualBasic
Imports System.Web
Imports System.Web.HttpContext
Imports System.Security.Principal
Imports System.Web.UI

Public Class BLL_Shared

#Region "Common Functions sub/function are easy"
    Public Function CurrentUser() As String
        Dim strCurrentUser As String

        ' Reads the account the code runs under and removes every "WG\" in it, so WG\someone
        ' becomes someone, while names from other domains keep their prefix.
        strCurrentUser = Replace(WindowsIdentity.GetCurrent().Name, "WG\", "")

        Return strCurrentUser
    End Function

    Public Function CurrentDate() As Date
        Return Date.Now
    End Function

    ''' <summary>
    ''' For "abcdefghij" and 5 the result is "abcde ...", so the output can exceed intLength by four
    ''' characters.
    ''' </summary>
    Public Function Truncate(ByVal strText As String, ByVal intLength As Integer) As String
        If strText.Length > intLength Then
            Return strText.Substring(0, intLength) + " ..."
        Else
            Return strText
        End If
    End Function

    Public Function GenderList() As ArrayList
        Dim list As New ArrayList
        list.Add("Male")
        list.Add("Female")
        Return list
    End Function

    Public Function monthDifference(ByVal startDate As Date, ByVal endDate As Date) As Integer
        Dim diff As Integer
        diff = endDate.Subtract(startDate).Days
        ' Whole days are divided by 30.475 and floored: 61 days gives 2, 60 gives 1, and -10 gives
        ' -1.
        Return CInt(Math.Floor(diff / 30.475))
    End Function

#End Region


#Region "For Strong Type Programming"

    Public Function GetStringValue(ByVal strText As String) As Object
        Dim strResult As String = Nothing

        ' Whitespace-only text yields Nothing, but non-blank text is returned untrimmed.
        If strText.Trim <> "" Then
            strResult = strText
        End If

        Return strResult

    End Function

    Public Function GetDateValue(ByVal theDate As String) As Object
        Dim dtResult As Nullable(Of DateTime) = Nothing

        If theDate <> "" Then
            dtResult = DateTime.Parse(theDate)
        End If

        Return dtResult

    End Function

    Public Function GetListValue(ByVal ListText As String) As Object
        Dim strResult As String = Nothing

        If ListText <> "Please Select" Then
            strResult = ListText
        End If
        Return strResult
    End Function

    Public Function GetIntListValue(ByVal ListValue As String) As Object
        Dim intResult As Nullable(Of Integer)

        If ListValue <> "Please Select" Then
            ' CInt throws on non-numeric text and rounds fractional text to an integer.
            intResult = CInt(ListValue)
        End If
        Return intResult
    End Function

    Public Function GetIntValue(ByVal strValue As String) As Object
        Dim intResult As Nullable(Of Integer)
        If strValue <> "" Then
            intResult = CInt(strValue)
        End If
        Return intResult
    End Function

    Public Function GetDblValue(ByVal strValue As String) As Object
        Dim dblResult As Nullable(Of Double)

        If strValue <> "" Then
            dblResult = CDbl(strValue)
        End If
        Return dblResult
    End Function


    Public Function GetDecValue(ByVal strValue As String) As Object
        Dim decResult As Nullable(Of Decimal)

        If strValue <> "" Then
            decResult = CDec(strValue)
        End If
        Return decResult
    End Function

    Public Function PrepareStringForDB(ByVal inputString As String) As String
        ' Doubles each single quote so the text can sit inside a quoted SQL literal, turning it's
        ' into it''s.
        Return Replace(inputString, "'", "''")
    End Function

#End Region


End Class
