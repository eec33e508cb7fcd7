' Lays out the unit text boxes of the configuration form for the current meter type. add_units_tab
' picks one of four layouts from MeterType_DUAL and MeterType_TOTAL. It scales fixed reference
' coordinates by the ratio of the host container's real size to a reference size, then moves each
' text box into that container. With Option Strict Off, the Single results convert implicitly to
' the Integer coordinates and sizes the controls take.
Option Strict Off
Option Explicit On

Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Imports MeterView_Pro.MVUtilities_2
Imports MeterView_Pro.CommonUtilities
Imports MeterView_Pro.LibSerial
Imports MeterView_Pro.MVErrLogger
Imports MeterView_Pro.MVMisc
Imports MeterView_Pro.MVModbus
Imports MeterView_Pro.MVSrvr
Imports MeterView_Pro.RSigGlobals_2

Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form
#Region "Windows Form Designer generated code "
#End Region 
    ''' <summary>
    ''' Branch order matters: the combined dual-and-total case is tested first, because either
    ''' single test alone would also match it. Positions are reference values times scaleW or
    ''' scaleH, so a container at its reference size keeps them unchanged.
    ''' </summary>
    Public Sub add_units_tab(ByVal useTabbed As Boolean) 'resize txtEngUnit and place in correct panel
        Dim scaleH, scaleW As Single 'Find the size changes 
        Dim Pt As System.Drawing.Point

        If MeterType_DUAL() = True And MeterType_TOTAL() = True Then
            ' The reference size of a channel tab is 121 by 107; a tab 214 high gives scaleH 2,
            ' which places txtEngUnits at y 54 with height 40.
            scaleH = CType(tabCHAUnits.Height, Single) / 107.0
            scaleW = CType(tabCHAUnits.Width, Single) / 121.0
            txtEngUnits.Location = New Point(CType(52.0 * scaleW, Single), CType(27.0 * scaleH, Single))
            txtEngUnits.Height = CType(20.0 * scaleH, Single)
            txtEngUnits.Width = CType(63.0 * scaleW, Single)
            txtCHBUnits.Location = New Point(CType(52.0 * scaleW, Single), CType(27.0 * scaleH, Single))
            txtCHBUnits.Height = CType(20.0 * scaleH, Single)
            txtCHBUnits.Width = CType(63.0 * scaleW, Single)
            txtCHCUnits.Location = New Point(CType(33.0 * scaleW, Single), CType(27.0 * scaleH, Single))
            txtCHCUnits.Height = CType(20.0 * scaleH, Single)
            txtCHCUnits.Width = CType(63.0 * scaleW, Single)
            txtCHATotalUnits.Location = New Point(CType(52.0 * scaleW, Single), CType(52.0 * scaleH, Single))
            txtCHATotalUnits.Height = CType(20.0 * scaleH, Single)
            txtCHATotalUnits.Width = CType(63.0 * scaleW, Single)
            txtCHAGTotalUnits.Location = New Point(CType(52.0 * scaleW, Single), CType(78.0 * scaleH, Single))
            txtCHAGTotalUnits.Height = CType(20.0 * scaleH, Single)
            txtCHAGTotalUnits.Width = CType(63.0 * scaleW, Single)

            'Add to tab
            tabCHAUnits.Controls.Add(txtEngUnits)
            ' Each channel gets its own tab; channel A's tab holds three boxes stacked at
            ' reference y 27, 52 and 78. Adding a control to a container removes it from any
            ' container that held it before.
            tabCHBUnits.Controls.Add(txtCHBUnits)
            tabCHCUnits.Controls.Add(txtCHCUnits)
            tabCHAUnits.Controls.Add(txtCHATotalUnits)
            tabCHAUnits.Controls.Add(txtCHAGTotalUnits)

        ElseIf MeterType_DUAL() = True Then
            ' The factor equals 155/435, so a panSetup height of 435 makes panDisplay 155 high and
            ' scaleH exactly 1. The height must be set before scaleH is computed from it.
            panDisplay.Height = CType(0.3563218390804598 * panSetup.Height, Int32)
            scaleH = CType(panDisplay.Height, Single) / 155.0
            scaleW = CType(panDisplay.Width, Single) / 280.0

            ' The three boxes share reference x 170 and sit 45 reference units apart, at y 30, 75
            ' and 120.
            txtEngUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(30.0 * scaleH, Single))
            txtEngUnits.Height = CType(20.0 * scaleH, Single)
            txtEngUnits.Width = CType(80.0 * scaleW, Single)
            txtCHBUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(75.0 * scaleH, Single))
            txtCHBUnits.Height = CType(20.0 * scaleH, Single)
            txtCHBUnits.Width = CType(80.0 * scaleW, Single)
            txtCHCUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(120.0 * scaleH, Single))
            txtCHCUnits.Height = CType(20.0 * scaleH, Single)
            txtCHCUnits.Width = CType(80.0 * scaleW, Single)

            'Add to display
            panDisplay.Controls.Add(txtEngUnits)
            panDisplay.Controls.Add(txtCHBUnits)
            panDisplay.Controls.Add(txtCHCUnits)

        ElseIf MeterType_TOTAL() Then
            panDisplay.Height = CType(0.3563218390804598 * panSetup.Height, Int32)
            scaleH = CType(panDisplay.Height, Single) / 155.0
            scaleW = CType(panDisplay.Width, Single) / 280.0

            txtEngUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(30.0 * scaleH, Single))
            txtEngUnits.Height = CType(20.0 * scaleH, Single)
            txtEngUnits.Width = CType(80.0 * scaleW, Single)
            ' This uses the same grid as the dual branch, with txtCHATotalUnits and
            ' txtCHAGTotalUnits in the second and third rows instead of the channel B and C boxes.
            txtCHATotalUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(75.0 * scaleH, Single))
            txtCHATotalUnits.Height = CType(20.0 * scaleH, Single)
            txtCHATotalUnits.Width = CType(80.0 * scaleW, Single)
            txtCHAGTotalUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(120.0 * scaleH, Single))
            txtCHAGTotalUnits.Height = CType(20.0 * scaleH, Single)
            txtCHAGTotalUnits.Width = CType(80.0 * scaleW, Single)

            'Add to display
            panDisplay.Controls.Add(txtEngUnits)
            panDisplay.Controls.Add(txtCHATotalUnits)
            panDisplay.Controls.Add(txtCHAGTotalUnits)

        Else
            ' With only one box shown, panDisplay is shorter: the factor equals 115/435, and the
            ' reference height drops to 115 to match. A panSetup height of 435 still gives scaleH
            ' 1.
            panDisplay.Height = CType(0.26436781609195403 * panSetup.Height, Int32)
            scaleH = CType(panDisplay.Height, Single) / 115.0 'Scaling heights
            scaleW = CType(panDisplay.Width, Single) / 280.0 'Scaling widths

            txtEngUnits.Location = New Point(CType(170.0 * scaleW, Single), CType(30.0 * scaleH, Single))
            txtEngUnits.Height = CType(20.0 * scaleH, Single)
            txtEngUnits.Width = CType(80.0 * scaleW, Single)

            'Add to display
            panDisplay.Controls.Add(txtEngUnits)
        End If
    End Sub
End Class
