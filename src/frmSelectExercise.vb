''' <summary>
''' Builds one button per exercise type returned by clsExercise_Types.GetExerciseTypes(True, True),
''' arranged in two columns, and sizes the form to fit them. User_ID must be set before the form
''' loads; if it is not, Load shows a warning and no buttons appear. Each button's Name carries the
''' type name after a fixed prefix, and a Hashtable maps that name to its type ID. A click opens
''' frmAddExercise modally for that type and for the date given through SelectedDate, then closes
''' this form.
''' </summary>
Public Class frmSelectExercise

  ''' <summary>
  ''' The click handler strips this prefix from the button Name to get back the exercise type name.
  ''' </summary>
  Private Const sControlName As String = "WelvavelCtrl"
  Private Const iButtonWidth As Integer = 175
  Private Const iButtonHeight As Integer = 30
  Private Const iButtonDistFromTop As Integer = 30
  Private Const iButtonDistFromLeft As Integer = 20
  Private Const iNumExTypesPerRow As Integer = 2

  ''' <summary>
  ''' -1 means no user was supplied; Load only builds buttons when this is above -1.
  ''' </summary>
  Private iUserID As Integer
  Private dtSelected As Date
  Private exercise As clsExercise_Types
  ''' <summary>
  ''' Keys are type names and values are IDs stored as strings; Hashtable.Add throws on a duplicate
  ''' type name.
  ''' </summary>
  Private hashExercises As Hashtable
  Private util As clsUtilityLib
  Private notify As clsNotify

  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

    ' Add any initialization after the InitializeComponent() call.
    iUserID = -1
  End Sub

  Private Sub frmSelectExercise_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Dim errHandler As clsErrorHandler
    Try
      exercise = New clsExercise_Types()
      util = New clsUtilityLib()
      notify = New clsNotify()
      If iUserID > -1 Then
        exercise.User_ID = iUserID
        ShowExerciseButtons()
      Else
        notify.WarningNotification("No User passed in to the form! Can't load exercises.", "Missing Data Values")
      End If
    Catch ex As Exception
      errHandler = New clsErrorHandler()
      notify.ErrorNotification("Could not load page.", errHandler.InsertError("frmSelectExercise.frmSelectExercise_Load->" & ex.Message), "Program Error")
    End Try
  End Sub

  Private Sub ShowExerciseButtons()
    Try
      Dim ds As DataSet = New DataSet()
      Dim cmdBtnTemp As Button = New Button()
      hashExercises = New Hashtable()
      Dim iIdx As Integer

      ds = exercise.GetExerciseTypes(True, True)
      SetFormSize(ds.Tables(0).Rows.Count)

      For iIdx = 0 To ds.Tables(0).Rows.Count - 1
        cmdBtnTemp = New Button()
        cmdBtnTemp.Name = sControlName & util.DsStrField(ds.Tables(0), iIdx, "Exercise_Type", False, Nothing)
        ' Items are paired into rows, for example index 0 at (20, 30), index 1 at (215, 30), index
        ' 2 at (20, 90) and index 3 at (215, 90), so rows are 60 apart.
        If iIdx Mod 2 = 0 Then
          'This is an even index, so the left column
          cmdBtnTemp.Left = iButtonDistFromLeft
          cmdBtnTemp.Top = iButtonDistFromTop * (iIdx + 1)
        Else
          'This is an odd index, so the right column
          cmdBtnTemp.Left = 2 * iButtonDistFromLeft + iButtonWidth
          cmdBtnTemp.Top = iButtonDistFromTop * iIdx
        End If
        cmdBtnTemp.Size = New Size(iButtonWidth, iButtonHeight)
        cmdBtnTemp.Text = util.DsStrField(ds.Tables(0), iIdx, "Exercise_Type", False, Nothing)
        cmdBtnTemp.ForeColor = exercise.SetColorValue(util.DsIntField(ds.Tables(0), iIdx, "Calendar_Color", 0))
        cmdBtnTemp.TextAlign = ContentAlignment.MiddleCenter
        AddHandler cmdBtnTemp.Click, AddressOf cmdExTypeButton_Click
        Me.Controls.Add(cmdBtnTemp)
        hashExercises.Add(util.DsStrField(ds.Tables(0), iIdx, "Exercise_Type", False, Nothing), util.DsStrField(ds.Tables(0), iIdx, "Exercise_Type_ID", False, Nothing))
      Next iIdx
    Catch ex As Exception
      Throw New Exception("frmSelectExercise.ShowExerciseButtons->" & ex.Message, ex)
    End Try
  End Sub

  Private Sub SetFormSize(ByVal iNumExercises As Integer)
    Try
      Dim iNumRows As Integer

      ' For 5 exercises, 5 / 2 = 2.5 rounds up to 3 rows, giving a height of 2 * 30 * 4 = 240.
      iNumRows = Math.Ceiling(iNumExercises / iNumExTypesPerRow)
      Me.Height = 2 * iButtonDistFromTop * (iNumRows + 1)
      ' Works out to 350 + 138 = 488 pixels.
      Me.Width = (2 * iButtonWidth + 6.9 * iButtonDistFromLeft)
    Catch ex As Exception
      Throw New Exception("frmSelectExercise.SetFormSize->" & ex.Message, ex)
    End Try
  End Sub

  Private Sub cmdExTypeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      Dim btn As Button = New Button()
      Dim frm As frmAddExercise = New frmAddExercise()
      Dim sButtonText As String
      btn = CType(sender, System.Windows.Forms.Button)
      ' Mid is 1-based, so starting at the prefix length + 1 returns everything after
      ' "WelvavelCtrl".
      sButtonText = Mid(btn.Name, sControlName.Length + 1)

      frm.Exercise_Date = dtSelected
      ' The ID was stored as a string, so it is converted back to Integer here.
      frm.Exercise_Type_ID = CType(hashExercises.Item(sButtonText), Integer)
      frm.ShowDialog()
      frm.Dispose()
      ' Runs only after the modal dialog returns, so this form closes once the exercise form is
      ' dismissed.
      Me.Close()
    Catch ex As Exception
      Dim errHandler As clsErrorHandler = New clsErrorHandler()
      notify.ErrorNotification("Could not open form.", errHandler.InsertError("frmSelectExercise.cmdExTypeButton_Click->" & ex.Message), "Program Error")
    End Try
  End Sub

  Public WriteOnly Property User_ID() As Integer
    Set(ByVal Value As Integer)
      iUserID = Value
    End Set
  End Property

  Public WriteOnly Property SelectedDate() As Date
    Set(ByVal Value As Date)
      dtSelected = Value
    End Set
  End Property

End Class
