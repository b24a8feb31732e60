''' <summary>
''' A Windows Forms user control that relates a distance, a pace or speed, and a time: the user
''' fills in two of them and the third is filled in from clsUtilityLib calls. The two radio buttons
''' choose whether time or pace is the computed value. Menu items choose miles or kilometers as the
''' editable distance, and pace or distance-per-hour as the speed form; those choices live in two
''' Boolean fields. SetupControl turns the current choices into ReadOnly, TabStop and layout
''' settings, and every choice change ends by calling it. The TextChanged handlers recompute
''' dependent boxes and use ReadOnly to tell typed input from computed output, because writing one
''' box raises another box's TextChanged.
''' </summary>
Public Class ctrlPaceCalc

    ''' <summary>
    ''' True when the miles boxes are the editable ones and kilometers are derived. The menu
    ''' handlers and Distance_Is_Miles keep it equal to MilesMenuItem.Checked.
    ''' </summary>
    Private bDistanceIsMiles As Boolean = True
    ''' <summary>
    ''' True when the pace boxes hold a pace, False when they hold MPH/KPH. Every handler uses it to
    ''' choose between the GetPace/GetTimeForPace calls and the GetMPH/GetTimeForMPH calls.
    ''' </summary>
    Private bSpeedIsPace As Boolean = True
    ''' <summary>
    ''' Created only in Load; every calculation and every Enter handler goes through it.
    ''' </summary>
    Private util As clsUtilityLib

    Private Sub ctrlPaceCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Created before anything else, since every text handler calls through it.
            util = New clsUtilityLib

            ' With the radios out of the tab order, Tab moves only through the boxes that
            ' SetupControl numbers 1 and 2.
            rdoCalcTime.TabStop = False
            rdoCalcPace.TabStop = False

            SetupControl()

        Catch ex As Exception
            ' SetupControl rethrows with its own name prefixed, so the message shows the chain of
            ' method names.
            MsgBox("ctrlPaceCalc_Load->" & ex.Message)
        End Try
    End Sub

    Private Sub SetupControl()
        Try

            ' Used only when speed is shown as distance-per-hour, where it supplies the "M" or "K"
            ' in the radio caption.
            Dim sDistanceUnit As String = "M"


            ' Time mode: the chosen unit's distance box and pace box are editable, with TabIndex 1
            ' and 2 so Tab goes from distance to pace. The other unit's boxes and the time box
            ' show results.
            If rdoCalcTime.Checked Then
                If bDistanceIsMiles Then
                    txtMiles.ReadOnly = False
                    txtMiles.TabStop = True
                    txtMiles.TabIndex = 1

                    txtKilometers.ReadOnly = True
                    txtKilometers.TabStop = False

                    txtMilesPace.ReadOnly = False
                    txtMilesPace.TabStop = True
                    txtMilesPace.TabIndex = 2

                    txtKilometersPace.ReadOnly = True
                    txtKilometersPace.TabStop = False
                Else
                    txtMiles.ReadOnly = True
                    txtMiles.TabStop = False

                    txtKilometers.ReadOnly = False
                    txtKilometers.TabStop = True
                    txtKilometers.TabIndex = 1

                    txtMilesPace.ReadOnly = True
                    txtMilesPace.TabStop = False

                    txtKilometersPace.ReadOnly = False
                    txtKilometersPace.TabStop = True
                    txtKilometersPace.TabIndex = 2
                End If
                txtTime.ReadOnly = True
                txtTime.TabStop = False
            Else
                ' Pace mode: the distance box and the time box are the inputs, and both pace boxes
                ' are always results.
                If bDistanceIsMiles Then
                    txtMiles.ReadOnly = False
                    txtMiles.TabStop = True
                    txtMiles.TabIndex = 1

                    txtKilometers.ReadOnly = True
                    txtKilometers.TabStop = False
                Else
                    txtMiles.ReadOnly = True
                    txtMiles.TabStop = False

                    txtKilometers.ReadOnly = False
                    txtKilometers.TabStop = True
                    txtKilometers.TabIndex = 1
                End If
                txtTime.ReadOnly = False
                txtTime.TabStop = True
                txtTime.TabIndex = 2

                txtMilesPace.ReadOnly = True
                txtMilesPace.TabStop = False
                txtKilometersPace.ReadOnly = True
                txtKilometersPace.TabStop = False
            End If

            ' Swaps rows so the input row sits at 132, above the result row at 168. For example,
            ' in Time mode the pace boxes move up and the time box moves down.
            If rdoCalcTime.Checked Then
                txtMilesPace.Top = 132
                txtKilometersPace.Top = 132
                txtTime.Top = 168
            Else
                txtMilesPace.Top = 168
                txtKilometersPace.Top = 168
                txtTime.Top = 132
            End If

            'speed
            If bSpeedIsPace Then
                lblMilesPace.Text = "Miles Pace:"
                lblKilometersPace.Text = "Kilometers Pace:"
                rdoCalcPace.Text = "Pace"
            Else
                ' This produces the caption "MPH" for miles or "KPH" for kilometers, while the two
                ' row labels keep both unit names.
                If bDistanceIsMiles Then
                    sDistanceUnit = "M"
                Else
                    sDistanceUnit = "K"
                End If
                lblMilesPace.Text = "MPH:"
                lblKilometersPace.Text = "KPH:"
                rdoCalcPace.Text = sDistanceUnit & "PH"
            End If

            ' Each label is placed 7 px below its box's top so it lines up with the box text. This
            ' runs after the Top swap above so labels follow their boxes.
            lblMilesPace.Top = txtMilesPace.Top + 7
            lblKilometersPace.Top = txtKilometersPace.Top + 7
            lblTime.Top = txtTime.Top + 7

            ' Right-aligns each label against its box with a 5 px gap, using the label's current
            ' Width. That is why this comes after the label Text is set.
            lblMilesPace.Left = txtMilesPace.Left - lblMilesPace.Width - 5
            lblKilometersPace.Left = txtKilometersPace.Left - lblKilometersPace.Width - 5
            lblTime.Left = txtTime.Left - lblTime.Width - 5
            lblMiles.Left = txtMiles.Left - lblMiles.Width - 5
            lblKilometers.Left = txtKilometers.Left - lblKilometers.Width - 5
        Catch ex As Exception
            Throw New Exception("ctrlPaceCalc.SetupControl->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' The Enter handlers pass the box to util.SelectTextInTextBox on focus; any failure is
    ''' ignored, so a focus change never shows an error.
    ''' </summary>
    Private Sub txtMiles_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMiles.Enter
        Try
            util.SelectTextInTextBox(txtMiles)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every keystroke and also when txtKilometers_TextChanged writes this box. The
    ''' ReadOnly check stops that second case, so only typed miles start a recalculation.
    ''' </summary>
    Private Sub txtMiles_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMiles.TextChanged
        Try
            If Not txtMiles.ReadOnly Then
                Dim dMiles As Double
                ' TryParse only validates the text; the trimmed text is what goes to util.
                ' Double.TryParse accepts surrounding spaces, so "5 " passes and is sent as "5".
                If Double.TryParse(txtMiles.Text, dMiles) Then
                    ' Writing txtKilometers raises its TextChanged, but that box is ReadOnly here,
                    ' so the chain stops there.
                    txtKilometers.Text = util.ComputeKilometers(txtMiles.Text.Trim)

                    If rdoCalcTime.Checked Then
                        ' With no pace entered yet, there is nothing to compute time from, so the
                        ' time box is left as it is.
                        If txtMilesPace.Text.Trim <> "" Then
                            If bSpeedIsPace Then
                                txtTime.Text = util.GetTimeForPace(txtMilesPace.Text.Trim, txtMiles.Text.Trim)
                            Else
                                txtTime.Text = util.GetTimeForMPH(txtMilesPace.Text.Trim, txtMiles.Text.Trim)
                            End If
                        End If
                    Else
                        If txtTime.Text.Trim <> "" Then
                            If bSpeedIsPace Then
                                ' Both paces are refreshed because the kilometers distance changed
                                ' along with miles.
                                txtMilesPace.Text = util.GetPace(txtTime.Text.Trim, txtMiles.Text.Trim)
                                txtKilometersPace.Text = util.GetPace(txtTime.Text.Trim, txtKilometers.Text.Trim)
                            Else
                                txtMilesPace.Text = util.GetMPH(txtTime.Text.Trim, txtMiles.Text.Trim)
                                txtKilometersPace.Text = util.GetMPH(txtTime.Text.Trim, txtKilometers.Text.Trim)
                            End If
                        End If
                    End If
                ElseIf txtMiles.Text = "" Then
                    ' An emptied box blanks what was worked out from it and keeps what the user
                    ' typed: the time in Time mode is worked out, in Pace mode the paces are.
                    txtKilometers.Text = ""
                    If rdoCalcTime.Checked Then
                        txtTime.Text = ""
                    Else
                        txtMilesPace.Text = ""
                        txtKilometersPace.Text = ""
                    End If
                Else
                    ' The text is non-empty but will not parse, so its last character is dropped.
                    ' The assignment raises TextChanged again. "3.1x" becomes "3.1" and parses,
                    ' while "  " shrinks one space per pass until it is "" and clears. The caret
                    ' is moved back to the end.
                    txtMiles.Text = Microsoft.VisualBasic.Left(txtMiles.Text, txtMiles.Text.Length - 1)
                    txtMiles.SelectionStart = txtMiles.Text.Length
                End If
            End If
        Catch ex As Exception
            ' Any failure in the util calls blanks both results rather than leaving stale numbers.
            txtKilometers.Text = ""
            txtTime.Text = ""
        End Try
    End Sub

    Private Sub txtKilometers_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKilometers.Enter
        Try
            util.SelectTextInTextBox(txtKilometers)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors txtMiles_TextChanged with the two units swapped; ComputeMiles fills the miles box
    ''' instead.
    ''' </summary>
    Private Sub txtKilometers_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilometers.TextChanged
        Try
            If Not txtKilometers.ReadOnly Then
                Dim dKilometers As Double
                If Double.TryParse(txtKilometers.Text, dKilometers) Then
                    txtMiles.Text = util.ComputeMiles(txtKilometers.Text.Trim)

                    If rdoCalcTime.Checked Then
                        If txtKilometersPace.Text.Trim <> "" Then
                            If bSpeedIsPace Then
                                txtTime.Text = util.GetTimeForPace(txtKilometersPace.Text.Trim, txtKilometers.Text.Trim)
                            Else
                                txtTime.Text = util.GetTimeForMPH(txtKilometersPace.Text.Trim, txtKilometers.Text.Trim)
                            End If
                        End If
                    Else
                        If txtTime.Text.Trim <> "" Then
                            If bSpeedIsPace Then
                                ' txtMiles already holds the value written above, so both paces
                                ' use matching distances.
                                txtMilesPace.Text = util.GetPace(txtTime.Text.Trim, txtMiles.Text.Trim)
                                txtKilometersPace.Text = util.GetPace(txtTime.Text.Trim, txtKilometers.Text.Trim)
                            Else
                                txtMilesPace.Text = util.GetMPH(txtTime.Text.Trim, txtMiles.Text.Trim)
                                txtKilometersPace.Text = util.GetMPH(txtTime.Text.Trim, txtKilometers.Text.Trim)
                            End If
                        End If
                    End If
                ElseIf txtKilometers.Text = "" Then
                    ' Clearing miles re-enters txtMiles_TextChanged, which returns at once because
                    ' that box is ReadOnly here.
                    txtMiles.Text = ""
                    If rdoCalcTime.Checked Then
                        txtTime.Text = ""
                    Else
                        txtMilesPace.Text = ""
                        txtKilometersPace.Text = ""
                    End If
                Else
                    ' Same trimming of an unparsable last character as in the miles handler.
                    txtKilometers.Text = Microsoft.VisualBasic.Left(txtKilometers.Text, txtKilometers.Text.Length - 1)
                    txtKilometers.SelectionStart = txtKilometers.Text.Length
                End If
            End If
        Catch ex As Exception
            txtMiles.Text = ""
            txtTime.Text = ""
        End Try
    End Sub

    ''' <summary>
    ''' There is no ReadOnly guard here. In Pace mode this runs when the user types a time; in Time
    ''' mode it runs when the distance or pace handlers write the computed time.
    ''' </summary>
    Private Sub txtTime_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTime.TextChanged
        Try
            If rdoCalcPace.Checked Then
                ' A blank time clears both paces. Each pace below is computed only when its own
                ' distance is filled in.
                If txtTime.Text <> "" Then
                    If txtMiles.Text <> "" Then
                        If bSpeedIsPace Then
                            txtMilesPace.Text = util.GetPace(txtTime.Text, txtMiles.Text)
                        Else
                            txtMilesPace.Text = util.GetMPH(txtTime.Text, txtMiles.Text)
                        End If
                    Else
                        txtMilesPace.Text = ""
                    End If
                    If txtKilometers.Text <> "" Then
                        If bSpeedIsPace Then
                            txtKilometersPace.Text = util.GetPace(txtTime.Text, txtKilometers.Text)
                        Else
                            txtKilometersPace.Text = util.GetMPH(txtTime.Text, txtKilometers.Text)
                        End If
                    Else
                        txtKilometersPace.Text = ""
                    End If
                Else
                    txtMilesPace.Text = ""
                    txtKilometersPace.Text = ""
                End If
            Else
                ' Time mode: the time was just derived from the editable unit's pace, so it fills
                ' the other unit's pace. With miles editable, that is txtKilometersPace.
                If bDistanceIsMiles Then
                    If bSpeedIsPace Then
                        txtKilometersPace.Text = util.GetPace(txtTime.Text, txtKilometers.Text)
                    Else
                        txtKilometersPace.Text = util.GetMPH(txtTime.Text, txtKilometers.Text)
                    End If
                Else
                    If bSpeedIsPace Then
                        txtMilesPace.Text = util.GetPace(txtTime.Text, txtMiles.Text)
                    Else
                        txtMilesPace.Text = util.GetMPH(txtTime.Text, txtMiles.Text)
                    End If
                End If
            End If
        Catch ex As Exception
            ' If a util call fails, both paces are blanked, not just the one being computed.
            txtMilesPace.Text = ""
            txtKilometersPace.Text = ""
        End Try
    End Sub

    Private Sub txtMilesPace_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMilesPace.Enter
        Try
            util.SelectTextInTextBox(txtMilesPace)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Acts only in Time mode with miles editable, where this is the typed pace. There is no blank
    ''' check; a failing util call lands in the Catch, which clears the time.
    ''' </summary>
    Private Sub txtMilesPace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMilesPace.TextChanged
        Try
            If Not txtMilesPace.ReadOnly Then
                If bSpeedIsPace Then
                    txtTime.Text = util.GetTimeForPace(txtMilesPace.Text.Trim, txtMiles.Text.Trim)
                Else
                    txtTime.Text = util.GetTimeForMPH(txtMilesPace.Text.Trim, txtMiles.Text.Trim)
                End If
            End If
        Catch ex As Exception
            txtTime.Text = ""
        End Try
    End Sub

    Private Sub txtKilometersPace_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKilometersPace.Enter
        Try
            util.SelectTextInTextBox(txtKilometersPace)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Kilometers counterpart of txtMilesPace_TextChanged, active in Time mode when kilometers are
    ''' editable.
    ''' </summary>
    Private Sub txtKilometersPace_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKilometersPace.TextChanged
        Try
            If Not txtKilometersPace.ReadOnly Then
                If bSpeedIsPace Then
                    txtTime.Text = util.GetTimeForPace(txtKilometersPace.Text.Trim, txtKilometers.Text.Trim)
                Else
                    txtTime.Text = util.GetTimeForMPH(txtKilometersPace.Text.Trim, txtKilometers.Text.Trim)
                End If
            End If
        Catch ex As Exception
            txtTime.Text = ""
        End Try
    End Sub

    Private Sub rdoCalcTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCalcTime.CheckedChanged
        Try
            ' SetupControl reads only the current state, so calling it again from either radio
            ' gives the same layout.
            SetupControl()
        Catch ex As Exception
            MsgBox("ctrlPaceCalc.rdoCalcTime_CheckedChanged->" & ex.Message)
        End Try
    End Sub

    Private Sub rdoCalcPace_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoCalcPace.CheckedChanged
        Try
            SetupControl()
        Catch ex As Exception
            MsgBox("ctrlPaceCalc.rdoCalcPace_CheckedChanged->" & ex.Message)
        End Try
    End Sub

    Private Sub MilesMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MilesMenuItem.Click
        Try
            ' Copies the other item's check state, then sets that item to the opposite, so exactly
            ' one unit stays checked. For example, with Kilometers checked, Miles becomes checked
            ' and Kilometers is cleared.
            MilesMenuItem.Checked = KilometersMenuItem.Checked
            KilometersMenuItem.Checked = Not MilesMenuItem.Checked
            bDistanceIsMiles = MilesMenuItem.Checked

            SetupControl()
        Catch ex As Exception
            MsgBox("ctrlPaceCalc.MilesMenuItem_Click->" & ex.Message)
        End Try
    End Sub

    Private Sub KilometersMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KilometersMenuItem.Click
        Try
            KilometersMenuItem.Checked = MilesMenuItem.Checked
            MilesMenuItem.Checked = Not KilometersMenuItem.Checked
            bDistanceIsMiles = MilesMenuItem.Checked

            SetupControl()
        Catch ex As Exception
            MsgBox("ctrlPaceCalc.KilometersMenuItem_Click->" & ex.Message)
        End Try
    End Sub

    Private Sub PaceMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PaceMenuItem.Click
        Try
            ' Same paired toggle for the speed form. SetupControl runs first so labels and
            ' ReadOnly match the new form before the values are recomputed.
            PaceMenuItem.Checked = DistancePerHourMenuItem.Checked
            DistancePerHourMenuItem.Checked = Not PaceMenuItem.Checked
            bSpeedIsPace = PaceMenuItem.Checked

            SetupControl()
            SpeedUnitMenuItemChange()

        Catch ex As Exception
            MsgBox("ctrlPaceCalc.PaceMenuItem_Click->" & ex.Message)
        End Try

    End Sub

    Private Sub DistancePerHourMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DistancePerHourMenuItem.Click
        Try
            DistancePerHourMenuItem.Checked = PaceMenuItem.Checked
            PaceMenuItem.Checked = Not DistancePerHourMenuItem.Checked
            bSpeedIsPace = PaceMenuItem.Checked

            SetupControl()
            SpeedUnitMenuItemChange()
        Catch ex As Exception
            MsgBox("ctrlPaceCalc.DistancePerHourMenuItem_Click->" & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites both pace boxes in the new speed form. In Time mode one pace box is editable, so
    ''' writing it raises its TextChanged and recomputes the time from the converted value.
    ''' </summary>
    Private Sub SpeedUnitMenuItemChange()
        Try
            ' VB's And evaluates all three tests; a result is computed only when miles, kilometers
            ' and time are all non-blank, and otherwise both pace boxes are cleared.
            If Not txtMiles.Text.Trim = "" And Not txtKilometers.Text.Trim = "" And Not txtTime.Text.Trim = "" Then
                If bSpeedIsPace Then
                    txtMilesPace.Text = util.GetPace(txtTime.Text.Trim, txtMiles.Text.Trim)
                    txtKilometersPace.Text = util.GetPace(txtTime.Text.Trim, txtKilometers.Text.Trim)
                Else
                    txtMilesPace.Text = util.GetMPH(txtTime.Text.Trim, txtMiles.Text.Trim)
                    txtKilometersPace.Text = util.GetMPH(txtTime.Text.Trim, txtKilometers.Text.Trim)
                End If
            Else
                txtMilesPace.Text = ""
                txtKilometersPace.Text = ""
            End If
        Catch ex As Exception
            Throw New Exception("ctrlPaceCalc.SpeedUnitMenuItemChange->" & ex.Message, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Lets a host set the unit. It keeps the field and both menu checks in step, then relayouts,
    ''' leaving the text already in the boxes unchanged.
    ''' </summary>
    Public WriteOnly Property Distance_Is_Miles() As Boolean
        Set(ByVal value As Boolean)
            bDistanceIsMiles = value
            MilesMenuItem.Checked = bDistanceIsMiles
            KilometersMenuItem.Checked = Not bDistanceIsMiles
            SetupControl()
        End Set
    End Property

    ''' <summary>
    ''' Lets a host set the speed form. Unlike the menu handlers, it does not call
    ''' SpeedUnitMenuItemChange, so existing pace text is not converted.
    ''' </summary>
    Public WriteOnly Property Speed_Is_Pace() As Boolean
        Set(ByVal value As Boolean)
            bSpeedIsPace = value
            PaceMenuItem.Checked = bSpeedIsPace
            DistancePerHourMenuItem.Checked = Not bSpeedIsPace
            SetupControl()
        End Set
    End Property

    ''' <summary>
    ''' Setting Checked raises CheckedChanged only when the value changes. The explicit SetupControl
    ''' call makes sure the layout is applied even when nothing changed.
    ''' </summary>
    Public WriteOnly Property CalculateTime() As Boolean
        Set(ByVal value As Boolean)
            rdoCalcTime.Checked = value
            rdoCalcPace.Checked = Not value
            SetupControl()
        End Set
    End Property
End Class
