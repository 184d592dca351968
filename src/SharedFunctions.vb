''' <summary>
''' Shared helpers: one rounds a Double to the nearest half, and two build a script block that opens
''' a page in a new window or a modal dialog.
''' </summary>
Public Class SharedFunctions

    Public Shared Function RoundToHalf(ByVal dblValue As Double) As Double

        Dim dblSubstraction As Double
        ' Math.Floor takes the whole number at or below the value, so the difference below lies
        ' between 0 and 1. Values beyond the Integer range throw OverflowException.
        Dim iValue As Integer = CInt(Math.Floor(dblValue))

        dblSubstraction = dblValue - iValue

        ' For 2.3 the difference is 0.3, so the Else branch returns 2.5; 2.8 returns 3, and
        ' differences of exactly 0.25 or 0.75 also give the half.
        If dblSubstraction < 0.25 Then
            Return iValue
        ElseIf dblSubstraction > 0.75 Then
            Return iValue + 1
        Else
            Return iValue + 0.5
        End If

    End Function

    Public Shared Function BuildScript(ByVal ID As String, ByVal OutputPage As String) As String

        Dim Script As String = vbLf
        Script += "<script language='javascript' id='" + ID + "'>" + vbLf
        Script += "window.open('" + OutputPage + "');" + vbLf
        Script += "<" + "/" + "script>" + vbLf

        Return Script

    End Function

    ''' <summary>
    ''' Builds the same block as BuildScript; only the call differs, showModalDialog instead of
    ''' window.open.
    ''' </summary>
    Public Shared Function BuildModalScript(ByVal ID As String, ByVal OutputPage As String) As String

        Dim Script As String = vbLf
        Script += "<script language='javascript' id='" + ID + "'>" + vbLf
        Script += "window.showModalDialog('" + OutputPage + "');" + vbLf
        Script += "<" + "/" + "script>" + vbLf

        Return Script

    End Function

End Class
