Imports ESRI.ArcGIS.Geodatabase

''' <summary>
''' Compare callback of the index table sort ("Correctly sort numeric text"): runs of digits inside the values are
''' compared by their number, the rest as text without regard to case, so "2" comes before "10" and "A9" before "A10".
''' </summary>
Public Class clsTableSortNumberAware
    Implements ITableSortCallBack

    Public Function Compare(ByVal value1 As Object, ByVal value2 As Object, ByVal FieldIndex As Integer, ByVal fieldSortIndex As Integer) As Integer Implements ITableSortCallBack.Compare
        Dim s1 As String = If(IsDBNull(value1) OrElse value1 Is Nothing, "", CStr(value1))
        Dim s2 As String = If(IsDBNull(value2) OrElse value2 Is Nothing, "", CStr(value2))
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim iResult As Integer

        Do While i < s1.Length And j < s2.Length
            If Char.IsDigit(s1(i)) And Char.IsDigit(s2(j)) Then
                Dim i2 As Integer = i
                Dim j2 As Integer = j
                Do While i2 < s1.Length AndAlso Char.IsDigit(s1(i2))
                    i2 += 1
                Loop
                Do While j2 < s2.Length AndAlso Char.IsDigit(s2(j2))
                    j2 += 1
                Loop
                ' Leading zeros are dropped, then the longer run is the larger number.
                Dim n1 As String = s1.Substring(i, i2 - i).TrimStart("0"c)
                Dim n2 As String = s2.Substring(j, j2 - j).TrimStart("0"c)
                If n1.Length <> n2.Length Then Return Math.Sign(n1.Length - n2.Length)
                iResult = String.CompareOrdinal(n1, n2)
                If iResult <> 0 Then Return Math.Sign(iResult)
                i = i2
                j = j2
            Else
                iResult = String.Compare(s1(i).ToString, s2(j).ToString, StringComparison.OrdinalIgnoreCase)
                If iResult <> 0 Then Return Math.Sign(iResult)
                i += 1
                j += 1
            End If
        Loop
        Return Math.Sign((s1.Length - i) - (s2.Length - j))
    End Function
End Class
