''' <summary>
''' Add / Edit Equipment, opened from the calendar's menu and from frmAddExercise's link.
''' </summary>
Public Class EquipmentTests
    Private ReadOnly iUserID As Integer
    Private ReadOnly iRunning As Integer
    Private frm As frmCalendar

    Public Sub New()
        FreshDatabase()
        iUserID = AddUser("Alice")
        iRunning = TypeID(iUserID, "Running")
        frm = New frmCalendar
        ' Showing the calendar brings up a dialog that is answered with Continue Trial, so each
        ' test starts with the main form open on a fresh database.
        WithDialogs(Sub() frm.Show(), Press("Continue Trial"))
    End Sub

    ''' <summary>
    ''' Builds a handler that fills the equipment form with a pair of running shoes and inserts it;
    ''' callers answer the dialog that follows with Yes.
    ''' </summary>
    Private Shared Function AddShoes(ByVal sMake As String, ByVal sModel As String, ByVal sCost As String) As Action(Of Form)
        Return Sub(f)
                   Dim frmEquip As frmEquipment = CType(f, frmEquipment)
                   frmEquip.cbExerciseType.Text = "Running"
                   frmEquip.txtMake.Text = sMake
                   frmEquip.txtModel.Text = sModel
                   frmEquip.txtType.Text = "Shoes"
                   frmEquip.txtCost.Text = sCost
                   frmEquip.cmdInsert.PerformClick()
               End Sub
    End Function

    Private Sub AddTwoPairs()
        WithDialogs(Sub() frm.AddEditEquipmentToolStripMenuItem.PerformClick(),
                    AddShoes("Asics", "GT2000", "120"), Press("Yes"))
        WithDialogs(Sub() frm.AddEditEquipmentToolStripMenuItem.PerformClick(),
                    AddShoes("Nike", "Pegasus", "95.5"), Press("Yes"))
    End Sub

    Private Function ActiveEquipment() As String()
        Dim equip As New clsEquipment
        equip.Exercise_Type_ID = iRunning
        ' Returns the make-and-model strings of the active Running equipment, in the order the
        ' query gives them.
        Return equip.GetAllEquipment(True, True).Tables(0).AsEnumerable.Select(Function(r) CStr(r("MakeModel"))).ToArray
    End Function

    <Fact>
    Public Sub AddedPairsAreListedForTheExercise()
        AddTwoPairs()
        Assert.Equal({"Asics GT2000", "Nike Pegasus"}, ActiveEquipment())
        frm.Close()
    End Sub

    <Fact>
    Public Sub EditedCostAndInactivePairAreSaved()
        AddTwoPairs()
        WithDialogs(Sub() frm.AddEditEquipmentToolStripMenuItem.PerformClick(),
                    Sub(f)
                        Dim frmEquip As frmEquipment = CType(f, frmEquipment)
                        frmEquip.cbExerciseType.Text = "Running"
                        frmEquip.TabControl1.SelectedTab = frmEquip.tabEditEquipment
                        Assert.Equal(2, frmEquip.dgvEquipment.Rows.Count)
                        ' Row 0 is the first pair added; its cost changes from 120 to 99.5.
                        TypeInCell(frmEquip.dgvEquipment, 0, "Equipment_Cost", "99.5")
                        Assert.Equal(Of Object)(True, frmEquip.dgvEquipment.Rows(1).Cells("Is_Active").FormattedValue)
                        ' The second pair starts active, so one click on its check box clears it.
                        ClickCell(frmEquip.dgvEquipment, 1, "Is_Active")
                        ClickWithMouse(frmEquip.cmdUpdate)
                    End Sub,
                    Press("Yes"))
        Assert.Equal({"Asics GT2000"}, ActiveEquipment())
        Dim equip As New clsEquipment
        equip.Exercise_Type_ID = iRunning
        ' GetAllEquipment(False) also returns inactive pairs; its first row is expected to be the
        ' edited pair.
        Assert.Equal(99.5, CDbl(equip.GetAllEquipment(False).Tables(0).Rows(0)("Equipment_Cost")))
        frm.Close()
    End Sub

    <Fact>
    Public Sub SameMakeAndModelIsRefused()
        AddTwoPairs()
        WithDialogs(Sub() frm.AddEditEquipmentToolStripMenuItem.PerformClick(),
                    Sub(f)
                        ' Make and model differ from the stored pair only in case, so the form
                        ' must treat them as the same and show Duplicate Entry; the form is then
                        ' closed without saving.
                        AddShoes("asics", "gt2000", "80")(f)
                        f.Close()
                    End Sub,
                    Sub(f)
                        Assert.Equal("Duplicate Entry", f.Text)
                        Click(f, "OK")
                    End Sub)
        ' Still two pairs, so the refused entry was not stored.
        Assert.Equal(2, ActiveEquipment().Length)
        frm.Close()
    End Sub

    <Fact>
    Public Sub LinkFromTheExerciseFormFixesItsType()
        Dim frmAdd As New frmAddExercise
        frmAdd.Exercise_Type_ID = iRunning
        frmAdd.Exercise_Date = Today
        WithDialogs(Sub() frmAdd.ShowDialog(),
                    Sub(f)
                        ' The link opens the equipment form over the exercise form; once that
                        ' closes, the exercise form's equipment list is expected to hold the new
                        ' pair.
                        ClickLink(CType(f, frmAddExercise).cmdAddEquipment)
                        Assert.Contains("Asics GT2000", frmAdd.cbEquipment.Items.Cast(Of String))
                        f.Close()
                    End Sub,
                    Sub(f)
                        Dim frmEquip As frmEquipment = CType(f, frmEquipment)
                        Assert.Equal("Running", frmEquip.cbExerciseType.Text)
                        ' When opened from the exercise form, the type is fixed to the exercise's
                        ' own type and cannot be changed.
                        Assert.False(frmEquip.cbExerciseType.Enabled)
                        AddShoes("Asics", "GT2000", "120")(f)
                    End Sub,
                    Press("Yes"))
        frm.Close()
    End Sub
End Class
