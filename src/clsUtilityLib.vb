''' <summary>
''' Shared helpers: DataTable readers, SQL value text, time, pace and speed arithmetic, unit
''' conversions and list filling. Text that goes into SQL uses the invariant culture; text shown
''' to the user or read back by the forms uses the current one. Each method rethrows with its name
''' in front.
''' </summary>
Public Class clsUtilityLib

    Private ReadOnly Inv As Globalization.CultureInfo = Globalization.CultureInfo.InvariantCulture

#Region "DataTable readers"
    ''' <summary>
    ''' Returns sNullValue for DBNull and for a column the table lacks. bAddApostrophe doubles the
    ''' apostrophes of the value.
    ''' </summary>
    Public Function DsStrField(ByVal dt As DataTable, ByVal iRow As Integer, ByVal sField As String, Optional ByVal bAddApostrophe As Boolean = False, Optional ByVal sNullValue As String = "") As String
        Try
            If Not dt.Columns.Contains(sField) OrElse IsDBNull(dt.Rows(iRow)(sField)) Then Return sNullValue
            Dim sValue As String = CStr(dt.Rows(iRow)(sField))
            Return If(bAddApostrophe, AddApostrophe(sValue), sValue)
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.DsStrField->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns iDefault for DBNull, blank text and a column the table lacks. A Boolean True gives
    ''' -1, the stored form of BoolValue.
    ''' </summary>
    Public Function DsIntField(ByVal dt As DataTable, ByVal iRow As Integer, ByVal sField As String, Optional ByVal iDefault As Integer = 0) As Integer
        Try
            If Not dt.Columns.Contains(sField) OrElse IsDBNull(dt.Rows(iRow)(sField)) Then Return iDefault
            If CStr(dt.Rows(iRow)(sField)).Trim = "" Then Return iDefault
            Return CInt(dt.Rows(iRow)(sField))
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.DsIntField->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns fDefault for DBNull, blank text and a column the table lacks.
    ''' </summary>
    Public Function DsFltField(ByVal dt As DataTable, ByVal iRow As Integer, ByVal sField As String, Optional ByVal fDefault As Double = 0) As Double
        Try
            If Not dt.Columns.Contains(sField) OrElse IsDBNull(dt.Rows(iRow)(sField)) Then Return fDefault
            If CStr(dt.Rows(iRow)(sField)).Trim = "" Then Return fDefault
            Return CDbl(dt.Rows(iRow)(sField))
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.DsFltField->" & ex.Message, ex)
        End Try
    End Function
#End Region

#Region "SQL value text"
    ''' <summary>
    ''' The stored Jet forms: True is -1 and False is 0.
    ''' </summary>
    Public Function BoolValue(ByVal bValue As Boolean) As Integer
        Return If(bValue, -1, 0)
    End Function

    ''' <summary>
    ''' sTrue for Boolean True, "True" in any case and any non-zero number or numeric text; sFalse
    ''' for everything else, "" and Nothing included.
    ''' </summary>
    Public Function BoolToString(ByVal vValue As Object, ByVal sTrue As String, ByVal sFalse As String) As String
        Try
            Dim fValue As Double
            If vValue Is Nothing OrElse IsDBNull(vValue) Then Return sFalse
            If TypeOf vValue Is Boolean Then Return If(CBool(vValue), sTrue, sFalse)
            Dim sValue As String = Convert.ToString(vValue, Inv).Trim
            If String.Equals(sValue, "True", StringComparison.OrdinalIgnoreCase) Then Return sTrue
            If Double.TryParse(sValue, Globalization.NumberStyles.Float, Inv, fValue) AndAlso fValue <> 0 Then Return sTrue
            Return sFalse
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.BoolToString->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Null for Nothing, DBNull or blank text. Otherwise the value, numbers in the invariant
    ''' culture, with apostrophes doubled and in quotes when asked.
    ''' </summary>
    Public Function StrOrNull(ByVal vValue As Object, ByVal bQuote As Boolean, ByVal bAddApostrophe As Boolean) As String
        Try
            If vValue Is Nothing OrElse IsDBNull(vValue) Then Return "Null"
            Dim sValue As String = Convert.ToString(vValue, Inv)
            If sValue.Trim = "" Then Return "Null"
            If bAddApostrophe Then sValue = AddApostrophe(sValue)
            Return If(bQuote, "'" & sValue & "'", sValue)
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.StrOrNull->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' -1, the marker for a value that is not set, gives Null.
    ''' </summary>
    Public Function NumberOrNull(ByVal dValue As Double) As String
        Return If(dValue = -1, "Null", dValue.ToString(Inv))
    End Function

    Public Function AddApostrophe(ByVal s As String) As String
        If s Is Nothing Then Return ""
        Return s.Replace("'", "''")
    End Function

    ''' <summary>
    ''' A Jet date literal, #MM/dd/yyyy#, with the time of day only when there is one.
    ''' </summary>
    Public Function DateForWhere(ByVal dt As Date) As String
        Return "#" & dt.ToString(If(dt.TimeOfDay = TimeSpan.Zero, "MM/dd/yyyy", "MM/dd/yyyy HH:mm:ss"), Inv) & "#"
    End Function

    ''' <summary>
    ''' yyyy-MM-dd: shown to the user and also quoted into INSERT and UPDATE.
    ''' </summary>
    Public Function FormatDate(ByVal dt As Date) As String
        Return dt.ToString("yyyy-MM-dd", Inv)
    End Function

    Public Function FormatDateInQuery(ByVal sFieldName As String, Optional ByVal bIncludeTime As Boolean = False) As String
        Return "Format(" & sFieldName & ", '" & If(bIncludeTime, "yyyy-mm-dd hh:nn:ss", "yyyy-mm-dd") & "')"
    End Function
#End Region

#Region "time, pace and speed"
    ''' <summary>
    ''' h:mm:ss, rounded to whole seconds. NaN, infinity and values up to 0 give 0:00:00.
    ''' </summary>
    Public Function MinutesToString(ByVal fMinutes As Double) As String
        If Double.IsNaN(fMinutes) OrElse Double.IsInfinity(fMinutes) OrElse fMinutes <= 0 Then Return "0:00:00"
        Dim lSeconds As Long = CLng(Math.Round(fMinutes * 60))
        Return (lSeconds \ 3600) & ":" & ((lSeconds \ 60) Mod 60).ToString("00") & ":" & (lSeconds Mod 60).ToString("00")
    End Function

    ''' <summary>
    ''' h:mm:ss, or m:ss with two parts (paces are typed 8:30), or a plain number of minutes.
    ''' Blank text gives 0.
    ''' </summary>
    Public Function GetMinutes(ByVal sTime As String) As Double
        If sTime Is Nothing OrElse sTime.Trim = "" Then Return 0
        Dim sParts() As String = sTime.Trim.Split(":"c)
        Select Case sParts.Length
            Case 1
                Return Val(sParts(0))
            Case 2
                Return Val(sParts(0)) + Val(sParts(1)) / 60
            Case Else
                Return Val(sParts(0)) * 60 + Val(sParts(1)) + Val(sParts(2)) / 60
        End Select
    End Function

    ''' <summary>
    ''' Minutes per unit of distance as m:ss. No distance or no time gives 0:00.
    ''' </summary>
    Public Function GetPace(ByVal sTime As String, ByVal dDistance As Double) As String
        Dim fMinutes As Double = GetMinutes(sTime)
        If Double.IsNaN(dDistance) OrElse dDistance <= 0 OrElse fMinutes <= 0 Then Return "0:00"
        Dim lSeconds As Long = CLng(Math.Round(fMinutes / dDistance * 60))
        Return (lSeconds \ 60) & ":" & (lSeconds Mod 60).ToString("00")
    End Function

    ''' <summary>
    ''' Distance per hour, also for kilometres. No distance or no time gives 0.00.
    ''' </summary>
    Public Function GetMPH(ByVal sTime As String, ByVal dDistance As Double) As String
        Dim fHours As Double = GetMinutes(sTime) / 60
        If Double.IsNaN(dDistance) OrElse dDistance <= 0 OrElse fHours <= 0 Then Return (0).ToString("0.00")
        Return (dDistance / fHours).ToString("0.00")
    End Function

    Public Function GetTimeForPace(ByVal sPace As String, ByVal dDistance As Double) As String
        Return MinutesToString(GetMinutes(sPace) * dDistance)
    End Function

    Public Function GetTimeForMPH(ByVal sSpeed As String, ByVal dDistance As Double) As String
        Dim fSpeed As Double = VerifyNumber(sSpeed)
        If fSpeed <= 0 Then Return MinutesToString(0)
        Return MinutesToString(dDistance / fSpeed * 60)
    End Function
#End Region

#Region "numbers and units"
    ''' <summary>
    ''' The number in the current culture, or 0 for blank or non-numeric text.
    ''' </summary>
    Public Function VerifyNumber(ByVal sValue As String) As Double
        Dim fValue As Double
        If Double.TryParse(sValue, fValue) Then Return fValue
        Return 0
    End Function

    Public Function ComputeKilometers(ByVal sValue As String) As String
        Return ConvertUnits(sValue, 1.609344)
    End Function

    Public Function ComputeMiles(ByVal sValue As String) As String
        Return ConvertUnits(sValue, 1 / 1.609344)
    End Function

    Public Function ComputePounds(ByVal sValue As String) As String
        Return ConvertUnits(sValue, 2.20462262)
    End Function

    Public Function ComputeKilograms(ByVal sValue As String) As String
        Return ConvertUnits(sValue, 0.45359237)
    End Function

    ''' <summary>
    ''' The value times the factor, to two decimals in the current culture; "" for bad input.
    ''' </summary>
    Private Function ConvertUnits(ByVal sValue As String, ByVal fFactor As Double) As String
        Dim fValue As Double
        If Not Double.TryParse(sValue, fValue) Then Return ""
        Return Math.Round(fValue * fFactor, 2).ToString()
    End Function

    ''' <summary>
    ''' 1 to 12 for a full or short month name, English or the current culture's, in any case;
    ''' 0 for other text.
    ''' </summary>
    Public Function GetMonthNum(ByVal sMonth As String) As Integer
        Dim iMonth As Integer
        For Each fmt As Globalization.DateTimeFormatInfo In {Inv.DateTimeFormat, Globalization.CultureInfo.CurrentCulture.DateTimeFormat}
            For iMonth = 1 To 12
                If String.Equals(sMonth.Trim, fmt.GetMonthName(iMonth), StringComparison.OrdinalIgnoreCase) OrElse _
                   String.Equals(sMonth.Trim, fmt.GetAbbreviatedMonthName(iMonth), StringComparison.OrdinalIgnoreCase) Then Return iMonth
            Next iMonth
        Next fmt
        Return 0
    End Function
#End Region

#Region "controls"
    Public Sub SelectTextInTextBox(ByVal tb As TextBox)
        tb.SelectAll()
    End Sub

    ''' <summary>
    ''' Clears the list, creates the hashtable and adds each row's text as a plain string, with
    ''' the hashtable mapping that text to the row's ID. Nothing is selected.
    ''' </summary>
    Public Sub FillComboBox(ByVal cb As ComboBox, ByVal ds As DataSet, ByRef hash As Hashtable, ByVal sTextField As String, ByVal sIDField As String)
        Try
            FillList(cb.Items, ds, hash, sTextField, sIDField)
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.FillComboBox->" & ex.Message, ex)
        End Try
    End Sub

    Public Sub FillListBox(ByVal lst As ListBox, ByVal ds As DataSet, ByRef hash As Hashtable, ByVal sTextField As String, ByVal sIDField As String)
        Try
            FillList(lst.Items, ds, hash, sTextField, sIDField)
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.FillListBox->" & ex.Message, ex)
        End Try
    End Sub

    Private Sub FillList(ByVal items As IList, ByVal ds As DataSet, ByRef hash As Hashtable, ByVal sTextField As String, ByVal sIDField As String)
        Dim i As Integer
        Dim sText As String
        items.Clear()
        hash = New Hashtable
        For i = 0 To ds.Tables(0).Rows.Count - 1
            sText = DsStrField(ds.Tables(0), i, sTextField)
            If Not hash.ContainsKey(sText) Then
                items.Add(sText)
                hash.Add(sText, ds.Tables(0).Rows(i)(sIDField))
            End If
        Next i
    End Sub

    Public Sub MoveRowUpInDataGridView(ByVal dgv As DataGridView)
        MoveRow(dgv, -1)
    End Sub

    Public Sub MoveRowDownInDataGridView(ByVal dgv As DataGridView)
        MoveRow(dgv, 1)
    End Sub

    ''' <summary>
    ''' Moves the current row of an unbound grid one place, keeping it selected and current.
    ''' </summary>
    Private Sub MoveRow(ByVal dgv As DataGridView, ByVal iStep As Integer)
        Try
            If dgv.CurrentRow Is Nothing Then Exit Sub
            dgv.EndEdit()
            Dim row As DataGridViewRow = dgv.CurrentRow
            Dim iIndex As Integer = row.Index + iStep
            If iIndex < 0 OrElse iIndex >= dgv.Rows.Count Then Exit Sub
            Dim iColumn As Integer = dgv.CurrentCell.ColumnIndex
            dgv.Rows.Remove(row)
            dgv.Rows.Insert(iIndex, row)
            dgv.ClearSelection()
            dgv.CurrentCell = dgv.Rows(iIndex).Cells(iColumn)
            dgv.Rows(iIndex).Selected = True
        Catch ex As Exception
            Throw New Exception("clsUtilityLib.MoveRow->" & ex.Message, ex)
        End Try
    End Sub
#End Region

End Class
