' Stores and reads one user's calendar settings as name and value rows in the User_Preferences
' table, found by preference name and user ID. The settings are the exercise type used for
' calendar totals and the calendar's fore and back colors. Each setter calls PreferenceExists and
' then either updates or inserts, so saving again changes the existing row instead of adding a
' second one. Each getter reads through GetPreferenceValue and falls back to a default when it
' gets an empty string. User_ID must be set before any of these calls, because the constructor
' leaves it at -1.
Option Explicit On

Public Class clsUser_Preferences
    Private db As clsDataAccess
    Private util As clsUtilityLib
    Private iUserID As Integer
    ''' <summary>
    ''' These texts are the keys stored in the Preference column, so changing one leaves rows saved
    ''' under the old text unread.
    ''' </summary>
    Private Const sCalTotalsExType As String = "Calendar Totals Exercise Type"
    Private Const sCalForeColor As String = "Calendar Fore Color"
    Private Const sCalBackColor As String = "Calendar Back Color"

    Public Sub New()
        Try
            db = New clsDataAccess
            util = New clsUtilityLib
            ' Until User_ID is assigned, every query is built for user ID -1.
            iUserID = -1
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.New->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The value cannot be read back, so the caller must set it before calling any getter or
    ''' setter.
    ''' </summary>
    Public WriteOnly Property User_ID() As Integer
        Set(ByVal Value As Integer)
            iUserID = Value
        End Set
    End Property

    ''' <summary>
    ''' The ID is stored as decimal text, so an exercise type ID of 3 is saved as "3" and read back
    ''' by GetCalendarTotalPref through CInt.
    ''' </summary>
    Public Sub SetCalendarTotalPref(ByVal iExTypeID As Integer)
        Try
            If PreferenceExists(sCalTotalsExType) Then
                UpdatePreference(sCalTotalsExType, CStr(iExTypeID))
            Else
                InsertPreference(sCalTotalsExType, CStr(iExTypeID))
            End If
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.SetCalendarTotalPref->" & ex.Message, ex)
        End Try
    End Sub

    Private Function PreferenceExists(ByVal sPreference As String) As Boolean
        Try
            Dim sPrefVal, sSQL As String
            sPrefVal = ""
            ' Only the Preference column is selected, because the method just needs to know
            ' whether any matching row returns a non-empty value.
            sSQL = "SELECT Preference FROM User_Preferences WHERE Preference = " & util.StrOrNull(sPreference, True, True) & " " & _
                "AND User_ID = " & util.NumberOrNull(iUserID)
            db.ExecScalarSQL(sSQL, sPrefVal)
            ' sPrefVal starts as an empty string, so when the query finds no row the method
            ' reports False.
            Return (sPrefVal <> "")
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.PreferenceExists->" & ex.Message, ex)
        End Try
    End Function

    Private Sub UpdatePreference(ByVal sPreference As String, ByVal sValue As String)
        Try
            Dim sSQL As String
            Dim iRows As Integer
            ' The row is found by preference name together with the current user ID, so other
            ' users' values with the same name stay unchanged.
            sSQL = "UPDATE User_Preferences SET PrefValue = " & util.StrOrNull(sValue, True, True) & " " & _
                "WHERE Preference = " & util.StrOrNull(sPreference, True, True) & " " & _
                "AND User_ID = " & util.NumberOrNull(iUserID)
            db.ExecSQL(sSQL, iRows, Nothing)
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.UpdatePreference->" & ex.Message, ex)
        End Try
    End Sub
    Private Sub InsertPreference(ByVal sPreference As String, ByVal sValue As String)
        Try
            Dim sSQL As String
            Dim iRows As Integer
            sSQL = "INSERT INTO User_Preferences (Preference, PrefValue, User_ID) VALUES (" & util.StrOrNull(sPreference, True, True) & ", " & _
                util.StrOrNull(sValue, True, True) & ", " & util.NumberOrNull(iUserID) & ")"
            db.ExecSQL(sSQL, iRows, Nothing)
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.InsertPreference->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the stored exercise type ID. When nothing is stored, it looks up the ID of the type
    ''' named by clsExercise_Types.RunningExType for this user. Text that CInt cannot convert raises
    ''' an error, which is rewrapped below.
    ''' </summary>
    Public Function GetCalendarTotalPref() As Integer
        Try
            Dim sPrefVal As String
            Dim exTyp As clsExercise_Types
            sPrefVal = ""
            exTyp = New clsExercise_Types
            sPrefVal = GetPreferenceValue(sCalTotalsExType)
            If sPrefVal = "" Then
                ' The exercise type lookup needs the same user ID so that it resolves the name
                ' among this user's types.
                exTyp.User_ID = iUserID
                sPrefVal = CStr(exTyp.GetExTypeID_ForName(exTyp.RunningExType))
            End If
            Return CInt(sPrefVal)
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.GetCalendarTotalPref->" & ex.Message, ex)
        End Try
    End Function

    Public Function GetCalendarForeColorPref() As Color
        Try
            Dim sPrefVal As String
            Dim exTyp As clsExercise_Types
            sPrefVal = ""
            exTyp = New clsExercise_Types
            sPrefVal = GetPreferenceValue(sCalForeColor)
            If sPrefVal = "" Then
                Return DefaultCalendarForeColor
            Else
                ' Colors are stored as the signed 32-bit ARGB integer from ToArgb, so FromArgb
                ' restores the same color. For example, Color.White is stored as "-1".
                Return Color.FromArgb(CInt(sPrefVal))
            End If
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.GetCalendarForeColorPref->" & ex.Message, ex)
        End Try
    End Function

    Public Function GetCalendarBackColorPref() As Color
        Try
            Dim sPrefVal As String
            Dim exTyp As clsExercise_Types
            sPrefVal = ""
            exTyp = New clsExercise_Types
            sPrefVal = GetPreferenceValue(sCalBackColor)
            If sPrefVal = "" Then
                Return DefaultCalendarBackColor
            Else
                Return Color.FromArgb(CInt(sPrefVal))
            End If
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.GetCalendarBackColorPref->" & ex.Message, ex)
        End Try
    End Function

    Public Sub SetCalendarForeColorPref(ByVal foreColor As Color)
        Try
            If PreferenceExists(sCalForeColor) Then
                ' ToArgb keeps alpha as well as RGB, so the saved text reproduces the color
                ' exactly when it is read back.
                UpdatePreference(sCalForeColor, CStr(foreColor.ToArgb))
            Else
                InsertPreference(sCalForeColor, CStr(foreColor.ToArgb))
            End If
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.SetCalendarForeColorPref->" & ex.Message, ex)
        End Try
    End Sub

    Public Sub SetCalendarBackColorPref(ByVal backColor As Color)
        Try
            If PreferenceExists(sCalBackColor) Then
                UpdatePreference(sCalBackColor, CStr(backColor.ToArgb))
            Else
                InsertPreference(sCalBackColor, CStr(backColor.ToArgb))
            End If
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.SetCalendarBackColorPref->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns an empty string when no row matches, and every getter treats that as "not set" and
    ''' uses its default.
    ''' </summary>
    Private Function GetPreferenceValue(ByVal sPreference As String) As String
        Try
            Dim sPrefVal, sSQL As String
            sPrefVal = ""
            sSQL = "SELECT PrefValue FROM User_Preferences WHERE Preference = " & util.StrOrNull(sPreference, True, True) & " " & _
                "AND User_ID = " & util.NumberOrNull(iUserID)
            db.ExecScalarSQL(sSQL, sPrefVal)
            Return sPrefVal
        Catch ex As Exception
            Throw New Exception("clsUser_Preferences.GetPreferenceValue->" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Used by GetCalendarBackColorPref when the user has no saved back color.
    ''' </summary>
    Public ReadOnly Property DefaultCalendarBackColor() As Color
        Get
            '#993300
            Return Color.FromArgb(-6737152)
        End Get
    End Property

    ''' <summary>
    ''' Used by GetCalendarForeColorPref when the user has no saved fore color.
    ''' </summary>
    Public ReadOnly Property DefaultCalendarForeColor() As Color
        Get
            Return Color.White
        End Get
    End Property
End Class
