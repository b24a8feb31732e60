''' <summary>
''' Add / Edit Exercise Types, opened from the calendar's menu.
''' </summary>
Public Class ExerciseTypesTests
    Private ReadOnly iUserID As Integer
    Private frm As frmCalendar

    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
        frm = New frmCalendar
        ' The trial dialog that opens with the calendar is dismissed so that its menus can be
        ' used.
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
    End Sub

    Private Sub OpenExerciseTypes(ParamArray actions() As Action(Of Form))
        WithDialogs(Sub() frm.AddEditExerciseTypesToolStripMenuItem.PerformClick(), actions)
    End Sub

    ''' <summary>
    ''' Builds a handler that creates a Rowing type without courses and with two custom fields,
    ''' naming each field by typing into the row that Add Field creates.
    ''' </summary>
    Private Function AddRowing() As Action(Of Form)
        Return Sub(f)
                   Dim frmTypes As frmExerciseTypes = CType(f, frmExerciseTypes)
                   frmTypes.txtExerciseType.Text = "Rowing"
                   frmTypes.chkIncCourses.Checked = False
                   frmTypes.cmdAddField.PerformClick()
                   TypeInCell(frmTypes.dgvFields, 0, "Field_Name", "Stroke Rate")
                   frmTypes.cmdAddField.PerformClick()
                   TypeInCell(frmTypes.dgvFields, 1, "Field_Name", "Boat")
                   frmTypes.cmdSave.PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub TypeAddedWithTwoFieldsIsListed()
        OpenExerciseTypes(AddRowing(), Press("Yes"))
        Assert.Contains("Rowing", frm.cbExerciseTypes.Items.Cast(Of String))

        Dim extype As New clsExercise_Types
        extype.Exercise_Type_ID = TypeID(iUserID, "Rowing")
        extype.GetExerciseType()
        ' Fields come back in the order they were added.
        Assert.Equal({"Stroke Rate", "Boat"}, extype.UserFields.Cast(Of Field_Def).Select(Function(fd) fd.FieldName).ToArray)
        ' Inc_Distance is expected to be set even though the handler never touched it, and courses
        ' are off because that box was cleared.
        Assert.True(extype.Inc_Distance And Not extype.Inc_Courses)
        frm.Close()
    End Sub

    <Fact>
    Public Sub TypeEditedKeepsItsNewColourFlagAndFieldNames()
        OpenExerciseTypes(AddRowing(), Press("Yes"))
        OpenExerciseTypes(Sub(f)
                              Dim frmTypes As frmExerciseTypes = CType(f, frmExerciseTypes)
                              frmTypes.TabControl1.SelectedTab = frmTypes.tabEditExType
                              frmTypes.cbExerciseType.Text = "Rowing"
                              Assert.Equal(2, frmTypes.dgvFields.Rows.Count)
                              ' Setting the preview label's colour is enough for Save to store
                              ' Green, as checked below.
                              frmTypes.lblColorPreview.BackColor = Color.Green
                              frmTypes.chkIncEquipment.Checked = True
                              ' Only the second field is renamed; the first keeps its name.
                              TypeInCell(frmTypes.dgvFields, 1, "Field_Name", "Boat Class")
                              frmTypes.cmdSave.PerformClick()
                          End Sub,
                          Press("Yes"))
        Dim extype As New clsExercise_Types
        extype.Exercise_Type_ID = TypeID(iUserID, "Rowing")
        extype.GetExerciseType()
        Assert.Equal(Color.Green.ToArgb, extype.Calendar_Color.ToArgb)
        Assert.True(extype.Inc_Equipment)
        Assert.Equal("Boat Class", CType(extype.UserFields(1), Field_Def).FieldName)
        frm.Close()
    End Sub

    <Fact>
    Public Sub ExistingNameIsRefusedAndNothingSaved()
        OpenExerciseTypes(Sub(f)
                              ' Lower-case "running" collides with the existing Running type; the
                              ' Duplicate Entry box is answered and the form is closed unsaved.
                              CType(f, frmExerciseTypes).txtExerciseType.Text = "running"
                              CType(f, frmExerciseTypes).cmdSave.PerformClick()
                              f.Close()
                          End Sub,
                          Sub(f)
                              Assert.Equal("Duplicate Entry", f.Text)
                              Click(f, "OK")
                          End Sub)
        ' Only the two starting types remain.
        Assert.Equal(2, New clsExercise_Types With {.User_ID = iUserID}.GetExerciseTypes(False).Tables(0).Rows.Count)
        frm.Close()
    End Sub
End Class
