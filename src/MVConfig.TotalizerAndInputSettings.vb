' Event handlers on the configuration form that copy edits in text boxes and combo boxes into the
' shared ActiveData array, whose entries are found by name through get_dataframe_index. Numeric
' text boxes hand each keystroke to proc_txt, which edits the text and returns the new caret
' position, and on Leave they let fix_DP tidy the value; some Leave handlers then keep the result
' in a LastCH… field. Totalizer combo boxes store their index in byte 0 with byte 1 cleared. The
' input-mode and scale-point handlers pack sensor type and temperature unit into bits of the
' "InputMode" entry and do nothing while NoControlFix is True. The filter handlers clamp the typed
' value and, for pulse meters, store it offset by 200.
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.io
Imports System.Math
Imports System.Runtime.interopservices
Imports Microsoft.Office.Interop
Imports IWshRuntimeLibrary
Imports Microsoft.win32.registry

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

#Region "Event Procedures"
    ''' <summary>
    ''' The key, caret position and selection length go to proc_txt along with the field name; its
    ''' return value becomes the new caret position, so proc_txt alone decides how the text changes.
    ''' </summary>
    Private Sub txtCH2AoutOutput_2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH2AoutOutput_2.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH2AoutOutput_2.SelectionStart = proc_txt(txtCH2AoutOutput_2, "CH2 AoutOutput_2", CByte(Asc(e.KeyChar)), txtCH2AoutOutput_2.SelectionStart, txtCH2AoutOutput_2.SelectionLength)
        ' Marking the key handled stops the TextBox from inserting the character itself, so it is
        ' not added twice.
        e.Handled = True
    End Sub
    ''' <summary>
    ''' fix_DP normalizes the text for the named field and returns where the caret should sit;
    ''' Select with length 0 puts the caret there with nothing highlighted.
    ''' </summary>
    Private Sub txtCH2AoutOutput_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH2AoutOutput_2.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCH2AoutOutput_2, "CH2 AoutOutput_2")
        txtCH2AoutOutput_2.Select(Pos, 0)
        ' The text is copied only after fix_DP has run, so LastCH2AoutO2 holds the tidied value
        ' rather than the raw typing.
        LastCH2AoutO2 = txtCH2AoutOutput_2.Text
    End Sub
    ''' <summary>
    ''' Same keystroke pattern as above, bound to the "CH3 AoutDisplay_1" field name that proc_txt
    ''' and fix_DP use.
    ''' </summary>
    Private Sub txtCH3AoutDisp_1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutDisp_1.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH3AoutDisp_1.SelectionStart = proc_txt(txtCH3AoutDisp_1, "CH3 AoutDisplay_1", CByte(Asc(e.KeyChar)), txtCH3AoutDisp_1.SelectionStart, txtCH3AoutDisp_1.SelectionLength)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Unlike the output fields, the display fields keep no Last… copy when focus leaves.
    ''' </summary>
    Private Sub txtCH3AoutDisp_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutDisp_1.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCH3AoutDisp_1, "CH3 AoutDisplay_1")
        txtCH3AoutDisp_1.Select(Pos, 0)
    End Sub
    Private Sub txtCH3AoutDisp_2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutDisp_2.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH3AoutDisp_2.SelectionStart = proc_txt(txtCH3AoutDisp_2, "CH3 AoutDisplay_2", CByte(Asc(e.KeyChar)), txtCH3AoutDisp_2.SelectionStart, txtCH3AoutDisp_2.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtCH3AoutDisp_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutDisp_2.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCH3AoutDisp_2, "CH3 AoutDisplay_2")
        txtCH3AoutDisp_2.Select(Pos, 0)
    End Sub
    ''' <summary>
    ''' Keystrokes for the CH3 first output value, handled by proc_txt under "CH3 AoutOutput_1".
    ''' </summary>
    Private Sub txtCH3AoutOutput_1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutOutput_1.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH3AoutOutput_1.SelectionStart = proc_txt(txtCH3AoutOutput_1, "CH3 AoutOutput_1", CByte(Asc(e.KeyChar)), txtCH3AoutOutput_1.SelectionStart, txtCH3AoutOutput_1.SelectionLength)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' After fix_DP, the tidied text is also saved in LastCH3AoutO1.
    ''' </summary>
    Private Sub txtCH3AoutOutput_1_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutOutput_1.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCH3AoutOutput_1, "CH3 AoutOutput_1")
        txtCH3AoutOutput_1.Select(Pos, 0)
        LastCH3AoutO1 = txtCH3AoutOutput_1.Text
    End Sub
    Private Sub txtCH3AoutOutput_2_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCH3AoutOutput_2.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCH3AoutOutput_2.SelectionStart = proc_txt(txtCH3AoutOutput_2, "CH3 AoutOutput_2", CByte(Asc(e.KeyChar)), txtCH3AoutOutput_2.SelectionStart, txtCH3AoutOutput_2.SelectionLength)
        e.Handled = True
    End Sub
    ''' <summary>
    ''' After fix_DP, the tidied text is also saved in LastCH3AoutO2.
    ''' </summary>
    Private Sub txtCH3AoutOutput_2_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCH3AoutOutput_2.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCH3AoutOutput_2, "CH3 AoutOutput_2")
        txtCH3AoutOutput_2.Select(Pos, 0)
        LastCH3AoutO2 = txtCH3AoutOutput_2.Text
    End Sub
    ''' <summary>
    ''' Keystrokes for the manual output value, handled by proc_txt under the name "AoutManual".
    ''' </summary>
    Private Sub txtManAout_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtManAout.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtManAout.SelectionStart = proc_txt(txtManAout, "AoutManual", CByte(Asc(e.KeyChar)), txtManAout.SelectionStart, txtManAout.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtManAout_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtManAout.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtManAout, "AoutManual")
        txtManAout.Select(Pos, 0)
    End Sub
    ''' <summary>
    ''' The combo's index goes into byte 0 and byte 1 is cleared, so a two-byte read of the entry
    ''' gives just the index: index 3 becomes bytes 3,0, which is 3 little-endian. StrValue keeps
    ''' the shown text. There is no NoControlFix check, so setting SelectedIndex from code also
    ''' writes ActiveData.
    ''' </summary>
    Private Sub cboTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalTimeBase.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("TotalTimeBase")
        ActiveData(CB).ByteValue(0) = CByte(cboTotalTimeBase.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboTotalTimeBase.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for the "CHB TotalTimeBase" entry.
    ''' </summary>
    Private Sub cboCHBTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBTotalTimeBase.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("CHB TotalTimeBase")
        ActiveData(CB).ByteValue(0) = CByte(cboCHBTotalTimeBase.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboCHBTotalTimeBase.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for the "GTotalTimeBase" entry.
    ''' </summary>
    Private Sub cboGTotalTimeBase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGTotalTimeBase.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("GTotalTimeBase")
        ActiveData(CB).ByteValue(0) = CByte(cboGTotalTimeBase.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboGTotalTimeBase.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for the reset mode entry.
    ''' </summary>
    Private Sub cboTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTotalResetMode.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("TotalResetMode")
        ActiveData(CB).ByteValue(0) = CByte(cboTotalResetMode.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboTotalResetMode.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for "CHB TotalResetMode".
    ''' </summary>
    Private Sub cboCHBTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBTotalResetMode.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("CHB TotalResetMode")
        ActiveData(CB).ByteValue(0) = CByte(cboCHBTotalResetMode.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboCHBTotalResetMode.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for "GTotalResetMode".
    ''' </summary>
    Private Sub cboGTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboGTotalResetMode.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("GTotalResetMode")
        ActiveData(CB).ByteValue(0) = CByte(cboGTotalResetMode.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboGTotalResetMode.Text
    End Sub
    ''' <summary>
    ''' Same index-to-byte storage, for "CHB GTotalResetMode".
    ''' </summary>
    Private Sub cboCHBGTotalResetMode_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCHBGTotalResetMode.SelectedIndexChanged
        Dim CB As Integer
        CB = get_dataframe_index("CHB GTotalResetMode")
        ActiveData(CB).ByteValue(0) = CByte(cboCHBGTotalResetMode.SelectedIndex)
        ActiveData(CB).ByteValue(1) = 0
        ActiveData(CB).StrValue = cboCHBGTotalResetMode.Text
    End Sub
    ''' <summary>
    ''' Conversion factor text boxes use the proc_txt and fix_DP pair, each with its own field name.
    ''' </summary>
    Private Sub txtTotalConvFact_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalConvFact.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtTotalConvFact.SelectionStart = proc_txt(txtTotalConvFact, "TotalConvFactor", CByte(Asc(e.KeyChar)), txtTotalConvFact.SelectionStart, txtTotalConvFact.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalConvFact.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtTotalConvFact, "TotalConvFactor")
        txtTotalConvFact.Select(Pos, 0)
    End Sub
    Private Sub txtCHBTotalConvFact_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalConvFact.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBTotalConvFact.SelectionStart = proc_txt(txtCHBTotalConvFact, "CHB TotalConvFactor", CByte(Asc(e.KeyChar)), txtCHBTotalConvFact.SelectionStart, txtCHBTotalConvFact.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtCHBTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBTotalConvFact.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCHBTotalConvFact, "CHB TotalConvFactor")
        txtCHBTotalConvFact.Select(Pos, 0)
    End Sub
    Private Sub txtGTotalConvFact_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTotalConvFact.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtGTotalConvFact.SelectionStart = proc_txt(txtGTotalConvFact, "GTotalConvFactor", CByte(Asc(e.KeyChar)), txtGTotalConvFact.SelectionStart, txtGTotalConvFact.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtGTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGTotalConvFact.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtGTotalConvFact, "GTotalConvFactor")
        txtGTotalConvFact.Select(Pos, 0)
    End Sub
    Private Sub txtCHBGTotalConvFact_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalConvFact.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBGTotalConvFact.SelectionStart = proc_txt(txtCHBGTotalConvFact, "CHB GTotalConvFactor", CByte(Asc(e.KeyChar)), txtCHBGTotalConvFact.SelectionStart, txtCHBGTotalConvFact.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtCHBGTotalConvFact_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBGTotalConvFact.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCHBGTotalConvFact, "CHB GTotalConvFactor")
        txtCHBGTotalConvFact.Select(Pos, 0)
    End Sub
    ''' <summary>
    ''' Reset delay text boxes follow the same proc_txt and fix_DP pattern.
    ''' </summary>
    Private Sub txtTotalDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtTotalDelay.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtTotalDelay.SelectionStart = proc_txt(txtTotalDelay, "TotalResetDelay", CByte(Asc(e.KeyChar)), txtTotalDelay.SelectionStart, txtTotalDelay.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTotalDelay.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtTotalDelay, "TotalResetDelay")
        txtTotalDelay.Select(Pos, 0)
    End Sub
    Private Sub txtCHBTotalDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBTotalDelay.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBTotalDelay.SelectionStart = proc_txt(txtCHBTotalDelay, "CHB TotalResetDelay", CByte(Asc(e.KeyChar)), txtCHBTotalDelay.SelectionStart, txtCHBTotalDelay.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtCHBTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBTotalDelay.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCHBTotalDelay, "CHB TotalResetDelay")
        txtCHBTotalDelay.Select(Pos, 0)
    End Sub
    Private Sub txtGTotalDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtGTotalDelay.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtGTotalDelay.SelectionStart = proc_txt(txtGTotalDelay, "GTotalResetDelay", CByte(Asc(e.KeyChar)), txtGTotalDelay.SelectionStart, txtGTotalDelay.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtGTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtGTotalDelay.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtGTotalDelay, "GTotalResetDelay")
        txtGTotalDelay.Select(Pos, 0)
    End Sub
    Private Sub txtCHBGTotalDelay_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCHBGTotalDelay.KeyPress
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        txtCHBGTotalDelay.SelectionStart = proc_txt(txtCHBGTotalDelay, "CHB GTotalResetDelay", CByte(Asc(e.KeyChar)), txtCHBGTotalDelay.SelectionStart, txtCHBGTotalDelay.SelectionLength)
        e.Handled = True
    End Sub
    Private Sub txtCHBGTotalDelay_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCHBGTotalDelay.Leave
        Dim Pos As Integer
        Pos = fix_DP(txtCHBGTotalDelay, "CHB GTotalResetDelay")
        txtCHBGTotalDelay.Select(Pos, 0)
    End Sub
    ''' <summary>
    ''' The thermocouple type sits in the low nibble of InputMode byte 0; the high nibble, including
    ''' the &amp;H80 unit flag, is kept. Example: byte 0 = &amp;H83, index 2 gives &amp;H80 Or 2 =
    ''' &amp;H82. The nibble stays separate only while the index is within 0 to 15.
    ''' </summary>
    Private Sub cboTCType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTCType.SelectedIndexChanged
        Dim CB As Integer
        If NoControlFix Then
            Exit Sub
        End If
        CB = get_dataframe_index("InputMode")
        ActiveData(CB).ByteValue(0) = CByte(ActiveData(CB).ByteValue(0) And &HF0)
        ActiveData(CB).ByteValue(0) = CByte(ActiveData(CB).ByteValue(0) Or cboTCType.SelectedIndex)
        ' StrValue becomes the hyphenated hex of the whole byte array, for example bytes &H82,&H11
        ' give "82-11".
        ActiveData(CB).StrValue = BitConverter.ToString(ActiveData(CB).ByteValue, 0)
    End Sub
    ''' <summary>
    ''' RTD types share the same low nibble but start at code 9, so index 0 stores 9 and index 2
    ''' stores 11 (&amp;H0B); thermocouple codes come straight from the index.
    ''' </summary>
    Private Sub cboRTDType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboRTDType.SelectedIndexChanged
        Dim CB As Integer
        If NoControlFix Then
            Exit Sub
        End If
        CB = get_dataframe_index("InputMode")
        ActiveData(CB).ByteValue(0) = CByte(ActiveData(CB).ByteValue(0) And &HF0)
        ActiveData(CB).ByteValue(0) = CByte(ActiveData(CB).ByteValue(0) Or (cboRTDType.SelectedIndex + 9))
        ActiveData(CB).StrValue = BitConverter.ToString(ActiveData(CB).ByteValue, 0)
    End Sub
    ''' <summary>
    ''' Stores how many scaling points the second process value uses. An index of -1, for example
    ''' when the list is emptied, changes nothing.
    ''' </summary>
    Private Sub cboNumPV2Points_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNumPV2Points.SelectedIndexChanged
        Dim CB1 As Integer
        Dim CB2 As Integer
        If NoControlFix Then
            Exit Sub
        End If
        If cboNumPV2Points.SelectedIndex = -1 Then
            Exit Sub
        End If
        If NoControlFix Then
            Exit Sub
        End If
        CB2 = get_dataframe_index("InputMode")
        ' Byte 1 of InputMode decides which count entry is written: the value 17 selects the MA
        ' count, and any other value selects the V count.
        If ActiveData(CB2).ByteValue(1) = 17 Then
            CB1 = get_dataframe_index("PV2ScaleMACount")
        Else
            CB1 = get_dataframe_index("PV2ScaleVCount")
        End If
        ' The first list item means two points, so the stored count is the index plus 2: index 3
        ' stores 5.
        ActiveData(CB1).ByteValue(0) = CByte(cboNumPV2Points.SelectedIndex + 2)
        ActiveData(CB1).ByteValue(1) = 0
        ActiveData(CB1).StrValue = cboNumPV2Points.Text
        ' init_scales runs after the count is stored, so it sees the new number of points.
        init_scales()
    End Sub
    ''' <summary>
    ''' Same as the PV2 handler, but for the primary scale: byte 1 of InputMode selects
    ''' PriScaleMACount or PriScaleVCount, and the count stored is the index plus 2.
    ''' </summary>
    Private Sub cboNumPriPoints_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboNumPriPoints.SelectedIndexChanged
        Dim CB1 As Integer
        Dim CB2 As Integer
        If NoControlFix Then
            Exit Sub
        End If
        If cboNumPriPoints.SelectedIndex = -1 Then
            Exit Sub
        End If
        If NoControlFix Then
            Exit Sub
        End If
        CB2 = get_dataframe_index("InputMode")
        If ActiveData(CB2).ByteValue(1) = 17 Then
            CB1 = get_dataframe_index("PriScaleMACount")
        Else
            CB1 = get_dataframe_index("PriScaleVCount")
        End If
        ActiveData(CB1).ByteValue(0) = CByte(cboNumPriPoints.SelectedIndex + 2)
        ActiveData(CB1).ByteValue(1) = 0
        ActiveData(CB1).StrValue = cboNumPriPoints.Text
        init_scales()
    End Sub
    ''' <summary>
    ''' Bit &amp;H80 of InputMode byte 0 is the unit flag, set for index 1 and cleared for index 0.
    ''' The "Adjust" value is kept in tenths and is rescaled by 1.8 only when the selection differs
    ''' from the current flag, so choosing the same unit again leaves it alone.
    ''' </summary>
    Private Sub cboDegC_F_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDegC_F.SelectedIndexChanged
        Dim CB1 As Integer, CB2 As Integer
        Dim WorkVal As Single
        ' Like the other handlers here, nothing is done while NoControlFix is True.
        If NoControlFix Then
            Exit Sub
        End If
        CB1 = get_dataframe_index("Adjust")
        CB2 = get_dataframe_index("InputMode")
        ' True only when the chosen index and the stored flag disagree: index 1 with the bit
        ' clear, or index 0 with the bit set.
        If (cboDegC_F.SelectedIndex = 1 And (ActiveData(CB2).ByteValue(0) And &H80) = 0) _
         Or (cboDegC_F.SelectedIndex = 0 And Not ((ActiveData(CB2).ByteValue(0) And &H80) = 0)) Then
            If cboDegC_F.SelectedIndex = 1 Then
                ' Adjust is read as a 16-bit value from bytes 0 and 1. Example: raw 25 (2.5 shown)
                ' times 1.8 gives 45.
                WorkVal = BitConverter.ToInt16(ActiveData(CB1).ByteValue, 0)
                WorkVal = WorkVal * 1.8
            Else
                WorkVal = BitConverter.ToInt16(ActiveData(CB1).ByteValue, 0)
                ' Going back, 45 divided by 1.8 gives 25 again, apart from rounding in Single.
                WorkVal = WorkVal / 1.8
            End If
            ' CInt rounds to the nearest whole tenth, and GetBytes of an Integer replaces
            ' ByteValue with four bytes; StrValue reads back only the low two as Int16.
            ActiveData(CB1).ByteValue = BitConverter.GetBytes(CInt(WorkVal))
            ActiveData(CB1).StrValue = CStr(BitConverter.ToInt16(ActiveData(CB1).ByteValue, 0))
            ' The text box shows tenths with one decimal: 45 becomes "4.5".
            txtAdjust.Text = Format((WorkVal / 10.0), "#0.0")
        End If
        ' The flag is updated after the conversion, so the comparison above still saw the old
        ' unit.
        If cboDegC_F.SelectedIndex = 1 Then
            ActiveData(CB2).ByteValue(0) = CByte(ActiveData(CB2).ByteValue(0) Or &H80)
        Else
            ActiveData(CB2).ByteValue(0) = CByte(ActiveData(CB2).ByteValue(0) And &H7F)
        End If
        ActiveData(CB2).StrValue = (BitConverter.ToString(ActiveData(CB2).ByteValue, 0))
    End Sub
    ''' <summary>
    ''' Enter (13) applies the same empty-value defaults as Leave. Other keys, except minus (45), go
    ''' to chk_limits_2 while radHighSpeed is unchecked, and the result is then clamped and stored.
    ''' Because e.Handled is always set, minus and every key typed while radHighSpeed is checked are
    ''' dropped.
    ''' </summary>
    Private Sub txtFilterValue_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtFilterValue.KeyPress
        Dim CB As Integer
        Dim Pos As Integer
        Dim keyAscii As Byte = CByte(Asc(e.KeyChar))
        CB = get_dataframe_index("FilterValue")
        If keyAscii = 13 Then
            ' For pulse meters an empty, "0" or "1" entry becomes 2, stored as 202 because pulse
            ' values carry an offset of 200.
            If MeterType_PULSE() Then
                If txtFilterValue.Text = "" Or txtFilterValue.Text = "0" Or txtFilterValue.Text = "1" Then
                    txtFilterValue.Text = "2"
                    ActiveData(CB).ByteValue = BitConverter.GetBytes(202)
                    ActiveData(CB).StrValue = "202"
                End If
            ElseIf txtFilterValue.Text = "" Then
                ' Non-pulse meters fall back to the template default when empty, and a "1" is
                ' turned into 0.
                txtFilterValue.Text = ActiveTemplate(CB).DefaultValue
                ActiveData(CB).ByteValue = BitConverter.GetBytes(CInt(txtFilterValue.Text))
                ActiveData(CB).StrValue = txtFilterValue.Text
            ElseIf txtFilterValue.Text = "1" Then
                txtFilterValue.Text = "0"
                ActiveData(CB).ByteValue = BitConverter.GetBytes(0)
                ActiveData(CB).StrValue = CStr(0)
            End If
        ElseIf keyAscii <> 45 AndAlso Not radHighSpeed.Checked Then
            ' chk_limits_2 applies the key to the text for "FilterValue" and returns the caret
            ' position.
            Pos = chk_limits_2(txtFilterValue, "FilterValue", keyAscii)
            txtFilterValue.Select(Pos, 0)
            ' An empty box or a lone "-" is not parsed, because CInt would throw on either.
            If Not (txtFilterValue.Text = "") And Not (txtFilterValue.Text = "-") Then
                Pos = 0
                Pos = CInt(txtFilterValue.Text)
                ' Pulse values are capped at 50 and stored plus 200: typed 30 stores 230, typed 75
                ' shows 50 and stores 250. Values below 2 are raised only on Enter or Leave.
                If MeterType_PULSE() Then
                    If Pos > 50 Then
                        Pos = 50
                    End If
                    txtFilterValue.Text = CStr(Pos)
                    Pos = Pos + 200
                    ActiveData(CB).ByteValue = BitConverter.GetBytes(Pos)
                    ActiveData(CB).StrValue = CStr(Pos)
                Else
                    ' Other meters clamp to 0 through 199 and store the number with no offset.
                    If Pos < 0 Then
                        Pos = 0
                    ElseIf Pos > 199 Then
                        Pos = 199
                    End If
                    txtFilterValue.Text = CStr(Pos)
                    ActiveData(CB).ByteValue = BitConverter.GetBytes(Pos)
                    ActiveData(CB).StrValue = CStr(Pos)
                End If
                ' After the text is rewritten, the caret moves to the end so typing carries on
                ' after the last digit.
                Pos = Len(txtFilterValue.Text)
                txtFilterValue.Select(Pos, 0)
            End If
        End If
        e.Handled = True
    End Sub
    ''' <summary>
    ''' Leaving the box applies the same defaults as Enter, so an empty or too-small value is still
    ''' corrected when focus moves without pressing Enter; other text is left as it is.
    ''' </summary>
    Private Sub txtFilterValue_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilterValue.Leave
        Dim CB As Integer
        CB = get_dataframe_index("FilterValue")
        If MeterType_PULSE() Then
            If txtFilterValue.Text = "" Or txtFilterValue.Text = "0" Or txtFilterValue.Text = "1" Then
                txtFilterValue.Text = "2"
                ActiveData(CB).ByteValue = BitConverter.GetBytes(202)
                ActiveData(CB).StrValue = "202"
            End If
        ElseIf txtFilterValue.Text = "" Then
            txtFilterValue.Text = ActiveTemplate(CB).DefaultValue
            ActiveData(CB).ByteValue = BitConverter.GetBytes(CInt(txtFilterValue.Text))
            ActiveData(CB).StrValue = txtFilterValue.Text
        ElseIf txtFilterValue.Text = "1" Then
            txtFilterValue.Text = "0"
            ActiveData(CB).ByteValue = BitConverter.GetBytes(0)
            ActiveData(CB).StrValue = CStr(0)
        End If
    End Sub
#End Region
End Class
