' Form code that turns what the user types into configuration values and checks those values.
' TextChanged handlers write each entry straight into fixed slots of the DataRecivedLPSString
' array. Depending on the field, the entry is stored as a byte, converted by a 1.609 factor, or
' divided by 0.016. KeyPress and GotFocus handlers limit which characters can be typed and select
' the whole text on entry. Validating handlers mark empty, out-of-range or mutually inconsistent
' fields through ErrorProvider1, and checkForm walks the control tree to gather those marks into
' one message box. Storing does not wait for validation, so a slot can already hold a value whose
' field is marked as wrong.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Properties section"
    'Check old configuration changes

    Private Sub txtDelay_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDelay.TextChanged, txtStartupAcc.TextChanged, txtStartupCancel.TextChanged
        'Delay
        If sender Is txtDelay Then
            ' Runs on every text change, so a slot is updated at each keystroke: txtDelay goes to
            ' slot 134, txtStartupCancel to 137 and txtStartupAcc to 138. An entry that cannot be
            ' converted leaves the slot's earlier value in place.
            Try
                ' CByte throws for empty text, for text that is not a number, or for a value above
                ' 255. The Catch then keeps the previous byte. A pasted decimal is rounded, so
                ' "3.6" becomes 4.
                DataRecivedLPSString(134) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        'Start-up cancellation 
        If sender Is txtStartupCancel Then
            Try
                If chkUnits.Checked Then
                    ' Val reads only the leading number and gives 0 for empty or non-numeric text,
                    ' so this branch hardly ever throws on parsing. With chkUnits checked, 100
                    ' becomes 160.9. That Double is then converted to the slot's element type when
                    ' it is assigned.
                    DataRecivedLPSString(137) = (Val(txtStartupCancel.Text) * 1.609)
                Else
                    DataRecivedLPSString(137) = (Val(txtStartupCancel.Text))
                End If
            Catch ex As Exception

            End Try
        End If
        'Start-up acceleration
        If sender Is txtStartupAcc Then
            Try
                DataRecivedLPSString(138) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Each of the eight PTO boxes writes to its own consecutive slot: txtPto1 goes to 142 and so
    ''' on up to txtPto8 at 149. Out-of-byte or non-numeric text keeps the old value through the
    ''' empty Catch.
    ''' </summary>
    Private Sub txtPto1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPto1.TextChanged, txtPto2.TextChanged, txtPto3.TextChanged, txtPto4.TextChanged, txtPto5.TextChanged, txtPto6.TextChanged, txtPto7.TextChanged, txtPto8.TextChanged
        If sender Is txtPto1 Then
            Try
                DataRecivedLPSString(142) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto2 Then
            Try
                DataRecivedLPSString(143) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto3 Then
            Try
                DataRecivedLPSString(144) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto4 Then
            Try
                DataRecivedLPSString(145) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto5 Then
            Try
                DataRecivedLPSString(146) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto6 Then
            Try
                DataRecivedLPSString(147) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto7 Then
            Try
                DataRecivedLPSString(148) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
        If sender Is txtPto8 Then
            Try
                DataRecivedLPSString(149) = CByte(sender.text)
            Catch ex As Exception

            End Try
        End If
    End Sub

    ''' <summary>
    ''' The four boxes write to slots 150 to 153. Each entry is divided by 0.016 and truncated with
    ''' Int.
    ''' </summary>
    Private Sub txtTPto1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTPto1.TextChanged, txtTPto2.TextChanged, txtTPto3.TextChanged, txtTPto4.TextChanged
        'Inhibit PTO response
        If sender Is txtTPto1 Then
            Try
                ' The comparison with 0 converts the text to a number late-bound. Empty or
                ' non-numeric text therefore throws here and is caught, which leaves the slot
                ' unchanged.
                If sender.text = 0 Then
                    DataRecivedLPSString(150) = 0
                Else
                    ' Example: an entry of 1 gives 1 / 0.016 = 62.5, and Int truncates that to 62.
                    DataRecivedLPSString(150) = Int(sender.text / 0.016)
                End If
            Catch ex As Exception

            End Try
        End If
        If sender Is txtTPto2 Then
            Try
                If sender.text = 0 Then
                    DataRecivedLPSString(151) = 0
                Else
                    DataRecivedLPSString(151) = Int(sender.text / 0.016)
                End If
            Catch ex As Exception

            End Try
        End If
        If sender Is txtTPto3 Then
            Try
                If sender.text = 0 Then
                    DataRecivedLPSString(152) = 0
                Else
                    DataRecivedLPSString(152) = Int(sender.text / 0.016)
                End If
            Catch ex As Exception

            End Try
        End If
        If sender Is txtTPto4 Then
            Try
                If sender.text = 0 Then
                    DataRecivedLPSString(153) = 0
                Else
                    DataRecivedLPSString(153) = Int(sender.text / 0.016)
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub
#End Region

#Region "Controls section"


    ''' <summary>
    ''' Selecting the whole text when the field gets focus means the first typed digit replaces the
    ''' old value instead of being appended to it.
    ''' </summary>
    Private Sub txtMaxOutput_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEngineLoadMin.GotFocus, _
    txtECOSpeeder.GotFocus, _
    txtMaxOutput.GotFocus, _
    txtEngineLoadMax.GotFocus, _
    txtCutOffSpeed.GotFocus, _
    txtMaxKmh1.GotFocus, _
    txtECOSpeederAux2.GotFocus, _
    txtMaxOutputAux2.GotFocus, _
    txtRpmAux2.GotFocus, _
    txtECOSpeederAux1.GotFocus, _
    txtMaxOutputAux1.GotFocus, _
    txtRpmAux1.GotFocus
        sender.selectall()
    End Sub

    Private Sub txtRpm_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtRpm.KeyPress, _
    txtEngineLoadMin.KeyPress, _
    txtMaxOutput.KeyPress, _
    txtEngineLoadMax.KeyPress, _
    txtCutOffSpeed.KeyPress, _
    txtMaxKmh1.KeyPress, _
    txtMaxOutputAux2.KeyPress, _
    txtRpmAux2.KeyPress, _
    txtMaxOutputAux1.KeyPress, _
    txtRpmAux1.KeyPress, _
    txtDelay.KeyPress, _
    txtStartupAcc.KeyPress, _
    txtStartupCancel.KeyPress
        ' Only digits and control characters such as Backspace are accepted. Minus signs and
        ' decimal points are blocked, so negative or fractional values can only arrive by pasting.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtPto1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPto1.KeyPress, _
    txtPto2.KeyPress, _
    txtPto3.KeyPress, _
    txtPto4.KeyPress, _
    txtPto5.KeyPress, _
    txtPto6.KeyPress, _
    txtPto7.KeyPress, _
    txtPto8.KeyPress, _
    txtTPto1.KeyPress, _
    txtTPto2.KeyPress, _
    txtTPto3.KeyPress, _
    txtTPto4.KeyPress
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
            e.Handled = True
        End If
    End Sub
    Private Sub txtECOSpeeder_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtECOSpeeder.KeyPress, txtECOSpeederAux2.KeyPress, txtECOSpeederAux1.KeyPress

        ' Allowing punctuation lets '.' through for decimals, but it also lets ',' and '-'
        ' through. Val only recognises '.', so "12,5" is read as 12.
        If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) And Not Char.IsPunctuation(e.KeyChar) Then
            e.Handled = True
        End If

    End Sub

    Private Sub cmb_0xB0_KeyPress(sender As Object, e As KeyPressEventArgs) Handles cmb_0xB0.KeyPress, cmb_0xDE.KeyPress
        ' Every typed character is discarded, so these combo boxes change only through selection.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Has no declared return type, so it returns a boxed Boolean: True when the field is empty.
    ''' Because it clears the mark on a non-empty field, each caller must set any later error
    ''' itself. Only the exact culture name da-DK selects the Danish text here, while checkForm also
    ''' accepts "da".
    ''' </summary>
    Function checkEmptyField(ByVal sender As Object)
        If sender.Text = "" Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Indtastnings feltet må ikke være tomt"
            Else
                txt = "You can not use empty fields"
            End If
            ErrorProvider1.SetError(sender, txt)
            Return True
        Else
            ErrorProvider1.SetError(sender, "")
            Return False
        End If
    End Function

    ''' <summary>
    ''' Collects the error text that ErrorProvider1 holds for every control of the form into
    ''' strErrorList. Shows them in one message and returns False when there are any.
    ''' </summary>
    Function checkForm() As Boolean
        ' Reset first, because collectErrors only appends and would otherwise repeat the errors
        ' from the previous call.
        strErrorList = ""
        collectErrors(Me)
        If strErrorList = "" Then
            Return True
        End If

        ' Each collected error text is followed by a line break, so the message lists one error
        ' per line.
        Select Case System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            Case "da", "da-DK"
                MsgBox(strErrorList, MsgBoxStyle.Critical, "Fejl")
            Case Else
                MsgBox(strErrorList, MsgBoxStyle.Critical, "Error")
        End Select
        Return False
    End Function

    Private Sub collectErrors(ByVal parent As Control)
        For Each ctrl As Control In parent.Controls
            ' Only text boxes are given errors. Mono's GetError adds an icon window beside each
            ' control it is asked about, so asking the others would make the walk meet its own
            ' windows (and throw for a tab page, whose parent takes only pages).
            If TypeOf ctrl Is TextBox AndAlso ErrorProvider1.GetError(ctrl) <> "" Then
                strErrorList = strErrorList & ErrorProvider1.GetError(ctrl) & vbCrLf
            End If
            ' Recurses into every control, so text boxes inside group boxes, tab pages and other
            ' containers are reached at any depth.
            collectErrors(ctrl)
        Next
    End Sub

    Private Sub txtRpm_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtRpm.Validating, txtRpmAux1.Validating, txtRpmAux2.Validating
        ' The RPM fields are only checked for being empty. Any non-empty text clears their mark.
        checkEmptyField(sender)
    End Sub

    Private Sub txtMaxOutput_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaxOutput.Validating, txtMaxOutputAux1.Validating, txtMaxOutputAux2.Validating
        ' The empty check comes first, so an empty field keeps the empty-field message rather than
        ' a range message.
        If checkEmptyField(sender) Then
            Exit Sub
        ElseIf (sender Is txtMaxOutputAux1 Or sender Is txtECOSpeederAux1) And txtRpmAux1.Text = "0" Then
            txtMaxOutputAux1.Text = 0
            txtECOSpeederAux1.Text = 0
            ErrorProvider1.SetError(sender, "")
            Exit Sub
        ElseIf (sender Is txtMaxOutputAux2 Or sender Is txtECOSpeederAux2) And txtRpmAux2.Text = "0" Then
            txtMaxOutputAux2.Text = 0
            txtECOSpeederAux2.Text = 0
            ErrorProvider1.SetError(sender, "")
            Exit Sub
        End If
        ' There is no lower bound here because '-' cannot be typed. Pasted non-numeric text gives
        ' Val 0 and passes. Example: "150" is marked, while "100" is accepted.
        If Val(sender.Text) > 100 Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Max. output speeder spænding (%): Er større 100%"
            Else
                txt = "Max. accelerator output voltage (%): Is greater than 100%"
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ErrorProvider1.SetError(sender, "")
        End If
    End Sub

    Private Sub txtECOSpeeder_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtECOSpeeder.Validating, txtECOSpeederAux1.Validating, txtECOSpeederAux2.Validating
        If checkEmptyField(sender) Then
            Exit Sub
        ElseIf (sender Is txtECOSpeederAux1 Or sender Is txtECOSpeederAux2) AndAlso sender.text = "0" Then
            ErrorProvider1.SetError(sender, "")
            Exit Sub
        End If
        If Val(sender.Text) > 100 Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Max. output speeder spænding (%): Er større 100%"
            Else
                txt = "Max. accelerator output voltage (%): Is greater than 100%"
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ErrorProvider1.SetError(sender, "")
        End If
    End Sub

    Private Sub txtCutOffSpeed_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtCutOffSpeed.Validating
        If checkEmptyField(sender) Then Exit Sub
        Dim unit As Integer
        ' With chkUnits checked, the upper limit becomes 158 instead of 255. The string literals
        ' are converted to Integer on assignment. 158 times the 1.609 factor used above is about
        ' 254.
        If chkUnits.Checked Then
            unit = "158"
        Else
            unit = "255"
        End If
        ' The Text is converted to a number for this comparison, so text that is not a number is
        ' marked first. Unlike the other fields, 0 is rejected here because the lower bound is 1.
        If Not IsNumeric(sender.Text) OrElse (sender.Text < 1 Or sender.Text > unit) Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "ECO deaktiverings hastighed: Ugyldig værdi"
            Else
                txt = "ECO cut-off speed (1 - 255 km/h): Out of range"
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ErrorProvider1.SetError(sender, "")
        End If
    End Sub

    Private Sub txtMaxKmh_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaxKmh1.Validating, txtMaxKmh2.Validating

        ' Or evaluates both sides, so checkEmptyField runs even when chkMaxKmh1 is unchecked. An
        ' empty field is still marked then, and a filled one is cleared. The range and order
        ' checks run only when the box is checked.
        If checkEmptyField(sender) Or chkMaxKmh1.Checked = False Then Exit Sub

        Dim unit As Integer

        If chkUnits.Checked Then
            unit = "158"
        Else
            unit = "255"
        End If

        ' Val turns non-numeric text into 0, which lies inside the range, so pasted letters pass
        ' this test.
        If Val(sender.Text) < 0 Or Val(sender.Text) > unit Or sender.text = "" Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                If chkUnits.Checked = True Then
                    txt = "Max mph (0 - 158): Ugyldig værdi"
                Else
                    txt = "Max km/t (0 - 254): Ugyldig værdi"
                End If
            Else
                If chkUnits.Checked = True Then
                    txt = "Max mph (0 - 158 km/h): Out of range"
                Else
                    txt = "Max km/h (0 - 254 km/h): Out of range"
                End If
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ' The optional maximum (txtMaxKmh2) must be strictly below the main one. Example: 80
            ' and 80 marks both fields, while a main value of 80 with an optional value of 60
            ' clears both. An empty txtMaxKmh2 reads as 0 and passes whenever the main value is
            ' above 0.
            If Val(txtMaxKmh2.Text) >= Val(txtMaxKmh1.Text) Then
                Dim txt As String = ""
                sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
                If sysLanguage = "da-DK" Then
                    txt = "Primær max må ike være mindre end sekundær max"
                Else
                    txt = "Main max can not be smaller than optional max"
                End If
                ' Both fields get the same mark, so fixing either one and leaving it clears the
                ' pair.
                ErrorProvider1.SetError(txtMaxKmh1, txt)
                ErrorProvider1.SetError(txtMaxKmh2, txt)
            Else
                ErrorProvider1.SetError(txtMaxKmh1, "")
                ErrorProvider1.SetError(txtMaxKmh2, "")
            End If
        End If
    End Sub

    Private Sub txtEngineLoadMin_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtEngineLoadMin.Validating, txtEngineLoadMax.Validating

        If checkEmptyField(sender) Then Exit Sub

        ' The order check runs before the range checks and marks both fields. Example: min 30 and
        ' max 20 gives the order error on both.
        If Val(txtEngineLoadMin.Text) >= Val(txtEngineLoadMax.Text) Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "ECO motorbelastning interval: Min % er større end Max %"
            Else
                txt = "ECO engine load range: Min % is greater than Max %"
            End If
            ErrorProvider1.SetError(txtEngineLoadMin, txt)
            ErrorProvider1.SetError(txtEngineLoadMax, txt)
        ElseIf Val(txtEngineLoadMin.Text) < 0 Or Val(txtEngineLoadMin.Text) > 100 Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "ECO motorbelastning interval skal være mellem 0 og 100%"
            Else
                txt = "ECO engine load range has to be between 0 and 100%"
            End If
            ErrorProvider1.SetError(txtEngineLoadMin, txt)
        ElseIf Val(txtEngineLoadMax.Text) < 0 Or Val(txtEngineLoadMax.Text) > 100 Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "ECO motorbelastning interval skal være mellem 0 og 100%"
            Else
                txt = "ECO engine load range has to be between 0 and 100%"
            End If
            ErrorProvider1.SetError(txtEngineLoadMax, txt)
        Else
            ErrorProvider1.SetError(txtEngineLoadMin, "")
            ErrorProvider1.SetError(txtEngineLoadMax, "")
        End If

    End Sub

    Private Sub txtDelay_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtDelay.Validating
        If checkEmptyField(sender) Then Exit Sub
        ' The limit is 0 to 20, but txtDelay_TextChanged has already stored any byte value up to
        ' 255 on each keystroke. This handler only marks the field.
        If Val(txtDelay.Text) < 0 Or Val(txtDelay.Text) > 20 Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Forsinkelse for 100% accelerator værdi skal være mellem 0-20"
            Else
                txt = "Delay for 100% accelerator value must be between 0 - 20"
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ErrorProvider1.SetError(sender, "")
        End If
    End Sub

    Private Sub txtStartupCancel_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartupCancel.Validating
        If checkEmptyField(sender) Then Exit Sub
        ' The Text is converted to a number for the comparison, so text that is not a number is
        ' marked first. This is the limit in the entered units, before the mph conversion that
        ' happens in txtDelay_TextChanged.
        If Not IsNumeric(txtStartupCancel.Text) OrElse (txtStartupCancel.Text < 0 Or txtStartupCancel.Text > 255) Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Afbrydelse af igangsætning skal være mellem 0 - 255 km/t"
            Else
                txt = "Startup cancel must be between 0 - 255 km/h"
            End If
            ErrorProvider1.SetError(txtStartupCancel, txt)
        Else
            ErrorProvider1.SetError(txtStartupCancel, "")
        End If
    End Sub

    Private Sub txtStartupAcc_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtStartupAcc.Validating
        If checkEmptyField(sender) Then Exit Sub
        ' IsNumeric guards the late-bound comparisons that follow. The limit is 100 here, while
        ' txtDelay_TextChanged stores anything up to 255. Example: 150 is stored in slot 138 and
        ' the field is still marked.
        If Not IsNumeric(txtStartupAcc.Text) OrElse (txtStartupAcc.Text < 0 Or txtStartupAcc.Text > 100) Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Afbrydelse af igangsætning skal være mellem 0 - 100%"
            Else
                txt = "Startup accelerator must be between 0 - 100%"
            End If
            ErrorProvider1.SetError(txtStartupAcc, txt)
        Else
            ErrorProvider1.SetError(txtStartupAcc, "")
        End If
    End Sub

    Private Sub txtPto1_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtPto1.Validating, txtPto2.Validating, txtPto3.Validating, txtPto4.Validating, txtPto5.Validating, txtPto6.Validating, txtPto7.Validating, txtPto8.Validating
        If checkEmptyField(sender) Then Exit Sub
        ' 0 to 255 matches what CByte in txtPto1_TextChanged accepts. A value in this range is
        ' stored, while one outside it, or text that is not a number, keeps the previous byte.
        If Not IsNumeric(sender.Text) OrElse (sender.Text < 0 Or sender.Text > 255) Then
            Dim txt As String = ""
            sysLanguage = System.Threading.Thread.CurrentThread.CurrentUICulture.Name
            If sysLanguage = "da-DK" Then
                txt = "Ugyldig værdi"
            Else
                txt = "Out of range"
            End If
            ErrorProvider1.SetError(sender, txt)
        Else
            ErrorProvider1.SetError(sender, "")
        End If
    End Sub

#End Region


End Class
